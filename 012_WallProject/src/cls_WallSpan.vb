''' <summary>
''' One storey of a concrete wall. It holds the wall's sizes, its lap and anchor expressions and its
''' drawing sizes. It draws the elevation, builds per-storey bar-type tables and turns them into
''' entries in clsWallSteel. Lengths use the units of lSpanLen; every lDraw* field is in pixels.
''' </summary>
Public Class cls_WallSpan
    Inherits cls_ParentWall
    ''' <summary>
    ''' Compared with iSpanNos to draw the stub above the top storey, and with 1 to draw the stub
    ''' below the first.
    ''' </summary>
    Public iSpanNo As Integer '层号
    ''' <summary>
    ''' Horizontal bar tables keyed 1, 2, …: main (iBoundType 3), left of an opening (4) and right
    ''' of it (5). Each Count*Type call clears and refills its own table.
    ''' </summary>
    Public clsLevelSteel As New Hashtable                       '水平筋
    ''' <summary>
    ''' Filled only by CountLevelLType, from rows whose sSteelName ends in =1. It is cleared at the
    ''' start of every call. It is then left empty when the row list is empty or no opening key 1 or
    ''' 2 has a non-zero height, so a storey that loses its opening drops these bars on the next
    ''' rebuild.
    ''' </summary>
    Public clsLevelSteelL As New Hashtable                       '水平筋
    ''' <summary>
    ''' Follows the same life cycle as clsLevelSteelL, but CountLevelRType fills it from rows ending
    ''' in =2. Both sides use the same opening height as their bound, so identical =1 and =2 rows
    ''' produce matching left and right entries.
    ''' </summary>
    Public clsLevelSteelR As New Hashtable                       '水平筋
    ''' <summary>
    ''' Vertical bar tables: main (iBoundType 0), above the opening (1) and below it (2).
    ''' </summary>
    Public clsLengwaysSteel As New Hashtable                     '中竖向筋
    ''' <summary>
    ''' Rebuilt by CountLengthwaysTopType. It stays empty when there is no opening key 1 or 2,
    ''' because the opening width is then 0 and the bound comes out at minus one spacing. The
    ''' builder then leaves at the first bar spec item. It also stays empty when sLengthwaysSteel
    ''' cannot be split.
    ''' </summary>
    Public clsLengwaysSteelT As New Hashtable                     '中竖向筋
    ''' <summary>
    ''' Rebuilt by CountLengthwaysDownType, and filled only while blnCountHollowDSteel is set. The
    ''' Clear runs before the flag test, so turning the flag off empties this table on the next
    ''' rebuild instead of leaving old entries behind.
    ''' </summary>
    Public clsLengwaysSteelD As New Hashtable                     '中竖向筋
    ''' <summary>
    ''' Openings by key. Only keys 1 and 2 are read, and key 1 wins wherever a single opening is
    ''' used.
    ''' </summary>
    Public clsHollow As New Hashtable                           '洞口
    ''' <summary>
    ''' Also adds the tie band below the opening.
    ''' </summary>
    Public blnCountHollowDSteel As Boolean                      '是否单独计算洞边的竖向筋
    ''' <summary>
    ''' Deducted from the horizontal and tie heights unless blnCountBoardLevelSteel is set, and used
    ''' in the 15 × D anchor rule.
    ''' </summary>
    Private TopBoardH As Long                                   '板高
    ''' <summary>
    ''' Bottom board or footing depth. Unlike lTopBoardH it is a plain field, so zero or negative
    ''' values are stored as given. It sizes the lower stub and the footing outline in drawings. For
    ''' bottom type 5 it also starts the footing vertical bar length, as depth less cover.
    ''' </summary>
    Public lDownBoardH As Long                                '板高
    ''' <summary>
    ''' Top joint type. DrawNodeType draws 1, 2, 3, 4 and 6. Any other value draws no top joint and
    ''' returns Nothing, and DrawSpanPic then fails on its next step and returns Nothing.
    ''' CountLengthwaysTopType and CountLengthwaysType add no entries for such a value.
    ''' </summary>
    Public iTopNodeType As Integer
    ''' <summary>
    ''' Bottom joint type. Types 1, 2, 3 and 5 are drawn. An unknown value just leaves the joint
    ''' undrawn, because DrawSpanPic reads the returned position only for type 5. Type 5 also turns
    ''' on the footing depth and anchor annotations and, through CountBaseSteel, the footing
    ''' vertical bars.
    ''' </summary>
    Public iDownNodeType As Integer
    ''' <summary>
    ''' Backing field of lSpanLen. LoadSpanData and InitSpanData assign it directly, and
    ''' GetLengthwaysBoundTop reads it directly. Those paths therefore skip the positive-only check
    ''' in the property setter.
    ''' </summary>
    Private SpanLen As Long                                     '层高
    ''' <summary>
    ''' Width along the wall face. Ties and footing vertical bars are spread over it. The main
    ''' vertical entries are not, because their spread lengths come from sShuZhiFanWei. In drawing
    ''' it only feeds lDrawSpanW, and through that the bar inset lDrawSteelDis.
    ''' </summary>
    Public lSpanW As Long                                       '墙宽
    ''' <summary>
    ''' Wall thickness. Each tie is this less two covers, and so is the bent bar placed below a low
    ''' opening sill. Drawing reads it only when the scale is set.
    ''' </summary>
    Public lSpanH As Long                                       '墙厚
    ''' <summary>
    ''' Lap fields start from the shared sCom* defaults when the object is created. Later changes to
    ''' those defaults reach this wall only through the ReCount* methods.
    ''' </summary>
    Private DownDaJieLen As String = sComDaJieLen                       '搭接计算长度
    Private TopDaJieLen As String = sComDaJieLen                       '搭接计算长度
    ''' <summary>
    ''' Read through sDownDaJieDis. Main vertical bars lapped at the bottom subtract it from the
    ''' storey height, while footing vertical bars add it to their length. One value therefore moves
    ''' both sides of the same lap consistently.
    ''' </summary>
    Private DownDaJieDis As String = sComDaJieDis                              '搭接计算第一道距离
    Private TopDaJieDis As String = sComDaJieDis                              '搭接计算第一道距离
    ''' <summary>
    ''' A value above 1 splits the vertical bars into two groups at double spacing, the second
    ''' longer by sDaJieJianDis.
    ''' </summary>
    Public iDaJieNum As Integer = 1                         '一个搭接区搭接根数
    ''' <summary>
    ''' Evaluated by GetDaJieLen for each bar. Depending on the joint pair, it is added to one
    ''' group's L1 where both groups lap above, or subtracted from one group's L1 where the bars end
    ''' at a hook or anchor at the top. Either way the two groups' laps are staggered. Pairs that
    ''' never read iDaJieNum, such as top 1 over bottom 1 or 5, ignore it.
    ''' </summary>
    Public sDaJieJianDis As String = sComDaJieJianDis                     '搭接间距
    ''' <summary>
    ''' Taken off the tie height and the horizontal bar height.
    ''' </summary>
    Public iHideBeamH As Integer = 0                             '隐藏的梁高
    ''' <summary>
    ''' Taken off the tie width.
    ''' </summary>
    Public iHideColumW As Integer = 0                           '隐藏的u形柱的宽
    Public lHideBeamY As Long
    ''' <summary>
    ''' Stored as an expression. GetDaJieLen turns it into L2 of each footing vertical bar, using
    ''' that bar's grade and diameter. DrawSpanPic shows the raw text as the footing anchor label
    ''' for bottom type 5.
    ''' </summary>
    Private DownBaseAnchorLen As String = sComDownAnchorLen.ToString
    ''' <summary>
    ''' Evaluated only for top types 4 and 6, where it limits the anchor leg L2 after the run
    ''' through the board. The raw text is also shown as the top anchor label in DrawSpanPic.
    ''' </summary>
    Private TopNodeAnchorLen As String = sComTopAnchorLen.ToString
    ''' <summary>
    ''' Added to L1 wherever bars run down into the wall below, which is bottom types 2 and 3. This
    ''' holds both for the main vertical entries and for the bars under an opening.
    ''' </summary>
    Public sDownInsertLen As String = sInsertLen
    ''' <summary>
    ''' Evaluated per bar and stored as L2 of the hooked vertical entries for top types 2 and 3,
    ''' both in the main table and above an opening.
    ''' </summary>
    Public sTopInsertWanGouLne As String = sInsertWanGouLne                ' 直锚时插入墙的弯钩长度
    ''' <summary>
    ''' Vertical bar spec. GetSteelTypeNum splits it into items, and GetSteelGsDjZjDis parses each
    ''' item into hook count, grade, diameter and spacing. While it is empty, every drawing routine
    ''' hides the vertical bars and lap ticks, and the footing bars are skipped.
    ''' </summary>
    Public sLengthwaysSteel As String = ""                '竖直筋
    ''' <summary>
    ''' Horizontal bar spec, kept for saving and loading. The horizontal tables themselves are built
    ''' from the arrLevelData rows, not from this string.
    ''' </summary>
    Public sLevelSteel As String = ""                    '水平筋
    ''' <summary>
    ''' Has no initial value. Until it is set, the Length test in CountLaSteelType throws inside its
    ''' Try, and no ties are added for the storey.
    ''' </summary>
    Public sLaSteel As String                           '拉筋直径和级别 直径,级别
    ''' <summary>
    ''' A non-positive spacing in either direction means no ties.
    ''' </summary>
    Public iLevelDis As Integer                         '拉筋间距水平方向
    ''' <summary>
    ''' Tie spacing up the height. The tie rows of each height band are CountGJNum of that band at
    ''' this spacing, multiplied by the columns counted at iLevelDis.
    ''' </summary>
    Public iLengthwayDis As Integer                     '拉筋间距竖直方向
    ''' <summary>
    ''' ';'-separated range lengths for the main horizontal and vertical bars; one set of entries is
    ''' made per positive value.
    ''' </summary>
    Public sShuiPingFanWei As String = ""
    ''' <summary>
    ''' Both range strings start empty, and Val reads an empty item as 0. Until a positive value is
    ''' entered, CountLevelType and CountLengthwaysType therefore add no main entries at all.
    ''' </summary>
    Public sShuZhiFanWei As String = ""
    ''' <summary>
    ''' Display only. It hides the vertical bars and lap ticks in every joint and body segment, but
    ''' the bar tables and the counted records are unaffected.
    ''' </summary>
    Public blnShowLengthwaysSteel As Boolean = True
    ''' <summary>
    ''' Display only. It gates the dots in the footing drawing and is passed as blnDrawHook when
    ''' DrawSpanPic draws the wall body, so it hides the body's dots as well.
    ''' </summary>
    Public blnShowLevelSteel As Boolean = True
    ''' <summary>
    ''' When True the top board counts: it stays in the heights, and the drawing puts dots inside
    ''' it.
    ''' </summary>
    Public blnCountBoardLevelSteel As Boolean = False
    ''' <summary>
    ''' Gates all footing bars.
    ''' </summary>
    Public blnCountBaseSteel As Boolean = False
    Public sSectLibName As String = ""                       '截面库名称
    Public arrDyData As New Hashtable                    '单元数据
    ''' <summary>
    ''' Pixel sizes; sngDrawScale overwrites every one of them.
    ''' </summary>
    Public lDrawSpanLen As Long = 200                      '绘图时的墙面长
    Public lDrawSpanW As Long = 50                        '绘图时的墙宽
    Public lDrawSpanH As Long = 50                      '绘图时的墙厚
    Public lDrawTopH As Long = 80                        '绘图是的上柱高
    Public lDrawDownH As Long = 80                      '绘图时的下柱高
    Public lDrawTopBoardW As Long = 30                    '绘图时的上部板的宽
    Public lDrawTopBoardH As Long = 25                    '绘图时的上部板高
    Public lDrawDownBoardW As Long = 30                  '绘图时下部板的宽
    Public lDrawDownBoardH As Long = 25                  '绘图时下部板高
    ''' <summary>
    ''' Serves as the inset of each bar from the wall faces, as half the dot step, and as the tick
    ''' and overshoot size in every annotation. Every scale branch sets it to lDrawSpanW / 7, so it
    ''' follows the drawn width.
    ''' </summary>
    Public lDrawSteelDis As Long = 8                   '绘图时钢筋间距
    Public lDrawTopDaJieDis As Long = 30                 '绘图时上部搭接距离
    Public lDrawTopDaJieLenDis As Long = 30              '绘图时搭接长度距离
    Public lDrawDownDaJieDis As Long = 30                '绘图时下搭接距离
    Public lDrawDownDaJieLenDis As Long = 30             '绘图时下搭接长度距离
    ''' <summary>
    ''' Dot size in pixels. Left-side dots are shifted left by one diameter so they end at their bar
    ''' line; right-side dots start at theirs.
    ''' </summary>
    Public iSteelDrawDia As Integer = 5                     '绘图时点的直径
    ''' <summary>
    ''' 0 selects the built-in reduction; see sngDrawScale.
    ''' </summary>
    Friend DrawScale As Single = 0
    ''' <summary>
    ''' True draws nominal sizes regardless of the real wall.
    ''' </summary>
    Friend blnDrawDefault As Boolean = True
    Public corSteelColor As System.Drawing.Color = Color.Red                         '钢筋颜色
    Public corColumLineColor As System.Drawing.Color = Color.CadetBlue                '柱墙线颜色
    Public corLineColor As System.Drawing.Color = Color.AntiqueWhite                  '连接竖直方向的线的颜色
    Public corTxtColor As System.Drawing.Color = Color.SpringGreen                   '文字颜色
    ''' <summary>
    ''' Also used as the hit-area height and as the per-character width of each text rectangle.
    ''' Changing it moves and resizes the edit targets as well as the text.
    ''' </summary>
    Public FontSize As Long = 10                                        '字体大小
    Public iLineW As Integer = 1                  '柱墙线宽度
    ''' <summary>
    ''' Used only for the break marks drawn at board ends and stub ends. Wall faces, board lines and
    ''' annotation lines use iLineW.
    ''' </summary>
    Public iColumLineW As Integer = 1
    Public iSteelLineW As Integer = 2                     '钢筋线宽度
    ''' <summary>
    ''' Hit areas filled while drawing, one per editable value. Each is FontSize high and FontSize
    ''' per character wide.
    ''' </summary>
    Public RectSpan As Rectangle                             '墙体区域
    Public RectSpanLenTxt As Rectangle                             '墙长文本区域
    Public RectTopBoardDeepTxt As Rectangle                             '上板厚度文本区域
    Public RectDownBoardDeepTxt As Rectangle                             '下板厚度文本区域
    ''' <summary>
    ''' Filled only when a top joint of type 1, 2 or 3 is drawn, which goes for
    ''' RectTopDaJieLenDisTxt too. Types 4 and 6 draw no lap annotations, so both keep whatever an
    ''' earlier draw stored.
    ''' </summary>
    Public RectTopDaJieDisTxt As Rectangle                             '上部搭接距离文本区域
    Public RectTopDaJieLenDisTxt As Rectangle                             '上部搭接长度距离文本区域
    Public RectDownDaJieDisTxt As Rectangle                             '下部搭接距离文本区域
    Public RectDownDaJieLenDisTxt As Rectangle                             '下部搭接长度距离文本区域
    ''' <summary>
    ''' Set only for bottom type 5, just as RectTopAnchorLenTxt is set only for top type 4 or 6.
    ''' Nothing resets either one, so after a type change they keep the last stored area.
    ''' </summary>
    Public RectDownAnchorLenTxt As Rectangle                             '下部锚长文本区域
    Public RectTopAnchorLenTxt As Rectangle                             '上部锚长文本区域
    ''' <summary>
    ''' When False the annotations are not drawn, but their hit areas are still computed.
    ''' </summary>
    Public blnSelWallSpan As Boolean = True          '是否选择了此墙组件
#Region "属性定义"
    ''' <summary>
    ''' Non-positive values are ignored, so the last positive height stays.
    ''' </summary>
    Public Property lSpanLen() As Long        '层高
        Get
            Return SpanLen
        End Get
        Set(ByVal Value As Long)
            ' Example: setting 0 or -100 after 3000 leaves 3000. Every bar length starts from this
            ' height, so the setter keeps it positive. Only direct writes to SpanLen can store
            ' another value.
            If Value > 0 Then SpanLen = Value
        End Set
    End Property
    Public Property lTopBoardH() As Long      '板高
        Get
            Return TopBoardH
        End Get
        Set(ByVal Value As Long)
            ' Follows the same rule as lSpanLen, so the top board cannot be cleared to 0 through
            ' the property. The value is deducted from tie and horizontal heights unless
            ' blnCountBoardLevelSteel is set, and it limits the anchor leg for top types 4 and 6.
            If Value > 0 Then TopBoardH = Value
        End Set
    End Property
    ''' <summary>
    ''' The four lap properties store any text unchecked. GetDaJieLen later evaluates unrecognised
    ''' text as 0, so a mistyped expression shortens bars without any error being raised.
    ''' </summary>
    Public Property sDownDaJieLen() As String
        Get
            Return DownDaJieLen
        End Get
        Set(ByVal Value As String)
            DownDaJieLen = Value
        End Set
    End Property
    Public Property sDownDaJieDis() As String
        Get
            Return DownDaJieDis
        End Get
        Set(ByVal Value As String)
            DownDaJieDis = Value
        End Set
    End Property
    Public Property sTopDaJieLen() As String
        Get
            Return TopDaJieLen
        End Get
        Set(ByVal Value As String)
            TopDaJieLen = Value
        End Set
    End Property
    Public Property sTopDaJieDis() As String
        Get
            Return TopDaJieDis
        End Get
        Set(ByVal Value As String)
            TopDaJieDis = Value
        End Set
    End Property

    ''' <summary>
    ''' The ReCount* methods reset this wall's value to the shared default, discarding any per-wall
    ''' edit.
    ''' </summary>
    Public Sub ReCountDaJieJianDis()
        sDaJieJianDis = sComDaJieJianDis
    End Sub
    Public Sub ReCountDownAnchorLen()
        DownBaseAnchorLen = sComDownAnchorLen.ToString
    End Sub
    Public Sub ReCountTopAnchorLen()
        TopNodeAnchorLen = sComTopAnchorLen.ToString
    End Sub
    Public Sub ReCountDaJieDis()
        TopDaJieDis = sComDaJieDis
        DownDaJieDis = sComDaJieDis
    End Sub
    Public Sub ReCountDownInsertLen()
        sDownInsertLen = sInsertLen
    End Sub
    Public Sub ReCountTopInsertWanGouLen()
        sTopInsertWanGouLne = sInsertWanGouLne
    End Sub
    Public Sub ReCountDaJieLen()
        DownDaJieLen = sComDaJieLen
        TopDaJieLen = sComDaJieLen
    End Sub
    Private Sub SetDaJieJianDis()
        sDaJieJianDis = sComDaJieJianDis
    End Sub
    ''' <summary>
    ''' Pass-through. The expression is evaluated only when footing bars are built, with each bar's
    ''' own grade and diameter, so one text serves all bar sizes.
    ''' </summary>
    Public Property sDownBaseAnchorLen() As String
        Get
            Return DownBaseAnchorLen
        End Get
        Set(ByVal Value As String)
            DownBaseAnchorLen = Value
        End Set
    End Property
    ''' <summary>
    ''' Pass-through. The top type 4 and 6 builders evaluate the text per bar, and DrawSpanPic shows
    ''' it unevaluated.
    ''' </summary>
    Public Property sTopNodeAnchorLen() As String
        Get
            Return TopNodeAnchorLen
        End Get
        Set(ByVal Value As String)
            TopNodeAnchorLen = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting this recomputes every lDraw* size, FontSize and iSteelDrawDia from the current wall
    ''' values. Set lSpanLen, lSpanW, lSpanH, the board heights, the lap expressions and
    ''' blnDrawDefault first. Later changes to any of them are not reflected until the scale is set
    ''' again.
    ''' </summary>
    Public Property sngDrawScale() As Single
        Get
            Return DrawScale
        End Get
        Set(ByVal Value As Single)
            ' Stored before the branch, so the tests below see the new value. Zero is a real
            ' setting here and selects the fixed reductions; any other value multiplies the sizes.
            DrawScale = Value
            ' When not default, the sizes follow the real wall. When default, fixed nominal sizes
            ' are used and the wall's own dimensions are ignored.
            If Not blnDrawDefault Then
                ' Scale 0 is a fixed 1:10 reduction, except the thickness, which uses 0.4.
                ' Example: lSpanLen 3000 gives 300 px and lSpanH 500 gives 200 px.
                If DrawScale = 0 Then
                    lDrawSpanLen = (lSpanLen * 0.1)
                    lDrawSpanW = (lSpanW * 0.1)                         '绘图时的墙宽
                    lDrawSpanH = (lSpanH * 0.4)                         '绘图时的墙厚
                    ' The upper stub is tall enough for the top lap distance plus the lap length
                    ' plus 20. GetDaJieLen is given grade 2 and diameter 20 as a fixed sample bar,
                    ' so LAE-based laps are drawn at that bar's size. Example: (150 + 840 + 20) ×
                    ' 0.1 gives 101 px.
                    lDrawTopH = ((GetDaJieLen(sTopDaJieDis, 2, 20) + GetDaJieLen(sTopDaJieLen, 2, 20) + 20) * 0.1)                           '绘图是的上柱高
                    ' Lower stub: bottom board height plus 30, reduced to a tenth. Example: 400
                    ' gives 43 px.
                    lDrawDownH = ((lDownBoardH + 30) * 0.1)                          '绘图时的下柱高
                    ' Board overhang widths are fixed pixels in both non-default branches, so
                    ' boards stay 20 px wide whatever the wall size or scale.
                    lDrawTopBoardW = 20                                 '绘图时的上部板的宽
                    ' Example: a 400 board is drawn 40 px high.
                    lDrawTopBoardH = (lTopBoardH * 0.1)                             '绘图时的上部板高
                    lDrawDownBoardW = 20                               '绘图时下部板的宽
                    lDrawDownBoardH = (lDownBoardH * 0.1)                             '绘图时下部板高
                    ' The bar inset and the dot step both come from the drawn wall width.
                    ' Assigning to Long rounds the result, so 400 / 7 stores 57.
                    lDrawSteelDis = (lDrawSpanW / 7)                            '绘图时钢筋间距
                    ' The lap distance marker uses the same sample bar as the stub. '150' gives 15
                    ' px, while an expression such as '1.2*Lae' is evaluated for grade 2 and
                    ' diameter 20.
                    lDrawTopDaJieDis = (GetDaJieLen(sTopDaJieDis, 2, 20) * 0.1)                              '绘图时上部搭接距离
                    lDrawDownDaJieDis = (GetDaJieLen(sDownDaJieDis, 2, 20) * 0.1)                              '绘图时下部搭接距离
                    lDrawTopDaJieLenDis = (GetDaJieLen(sTopDaJieDis, 2, 20) * 0.1)                           '绘图时搭接长度距离
                    lDrawDownDaJieLenDis = (GetDaJieLen(sDownDaJieDis, 2, 20) * 0.1)                         '绘图时下搭接长度距离
                    ' Text and dot size are fixed in this branch, so even a very large wall gets
                    ' 10 pt labels and 4 px dots.
                    FontSize = 10
                    iSteelDrawDia = 4 '绘图时点的直径
                Else
                    ' Here the thickness uses the same factor as the other sizes. Example at 0.1:
                    ' lSpanLen 3000 gives 300 px and lSpanH 500 gives 50 px, not the 200 px of the
                    ' scale-0 branch.
                    lDrawSpanLen = (lSpanLen * DrawScale)
                    lDrawSpanW = (lSpanW * DrawScale)                         '绘图时的墙宽
                    lDrawSpanH = (lSpanH * DrawScale)                         '绘图时的墙厚
                    ' The upper stub adds 50 here instead of 20. Example at 0.1 with lap distance
                    ' 150 and lap length 840: (150 + 840 + 50) × 0.1 gives 104 px.
                    lDrawTopH = ((GetDaJieLen(sTopDaJieDis, 2, 20) + GetDaJieLen(sTopDaJieLen, 2, 20) + 50) * DrawScale)                           '绘图是的上柱高
                    ' Example at 0.2: a 400 bottom board gives (400 + 30) × 0.2 = 86 px.
                    lDrawDownH = ((lDownBoardH + 30) * DrawScale)                          '绘图时的下柱高
                    ' Board widths stay a fixed 20 px here as well; only the board heights follow
                    ' the scale.
                    lDrawTopBoardW = 20                                 '绘图时的上部板的宽
                    lDrawTopBoardH = (lTopBoardH * DrawScale)                             '绘图时的上部板高
                    lDrawDownBoardW = 20                               '绘图时下部板的宽
                    lDrawDownBoardH = (lDownBoardH * DrawScale)                             '绘图时下部板高
                    ' Example at 0.1 with lSpanW 4000: 400 / 7 stores 57, the same inset as the
                    ' scale-0 branch gives.
                    lDrawSteelDis = (lDrawSpanW / 7)                            '绘图时钢筋间距
                    lDrawTopDaJieDis = (GetDaJieLen(sTopDaJieDis, 2, 20) * DrawScale)                              '绘图时上部搭接距离
                    lDrawDownDaJieDis = (GetDaJieLen(sDownDaJieDis, 2, 20) * DrawScale)                              '绘图时下部搭接距离
                    lDrawTopDaJieLenDis = (GetDaJieLen(sTopDaJieDis, 2, 20) * DrawScale)                           '绘图时搭接长度距离
                    lDrawDownDaJieLenDis = (GetDaJieLen(sDownDaJieDis, 2, 20) * DrawScale)                         '绘图时下搭接长度距离
                    ' Text and dot size scale with the drawing; at scale 0.1 this gives 10 pt text
                    ' and 4 px dots.
                    FontSize = (100 * DrawScale)
                    iSteelDrawDia = (40 * DrawScale)
                End If
            Else
                If DrawScale = 0 Then '按默认的绘图计算
                    ' Length, width and thickness match the field initialisers, so the default
                    ' body looks the same before and after the scale is first set. The stubs,
                    ' boards, inset and dot size do differ from their initialisers.
                    lDrawSpanLen = 200                      '绘图时的墙面长
                    lDrawSpanW = 50                        '绘图时的墙宽
                    lDrawSpanH = 50                        '绘图时的墙厚
                    ' 60 px here against the 80 px initialiser, so the first scale assignment
                    ' shortens both stubs.
                    lDrawTopH = 60                         '绘图是的上柱高
                    lDrawDownH = 60                         '绘图时的下柱高
                    ' Boards become 40 by 20 px, against the 30 by 25 px used before the first
                    ' assignment.
                    lDrawTopBoardW = 40                       '绘图时的上部板的宽
                    lDrawTopBoardH = 20                       '绘图时的上部板高
                    lDrawDownBoardW = 40                     '绘图时下部板的宽
                    lDrawDownBoardH = 20                     '绘图时下部板高
                    ' 50 / 7 stores 7, which is the inset used by every default drawing.
                    lDrawSteelDis = (lDrawSpanW / 7)                           '绘图时钢筋间距
                    FontSize = 10
                    ' Lap markers are a fixed 30 px each, whatever the lap expressions evaluate
                    ' to.
                    lDrawTopDaJieDis = 30              '绘图时上部搭接距离
                    lDrawDownDaJieDis = 30              '绘图时下部搭接距离
                    lDrawTopDaJieLenDis = 30          '绘图时搭接长度距离
                    lDrawDownDaJieLenDis = 30         '绘图时下搭接长度距离
                    ' Dots are 4 px, one less than the initialiser.
                    iSteelDrawDia = 4                         '绘图时点的直径
                Else
                    ' A nominal 2000 by 500 wall with 600 stubs is scaled here; the real sizes are
                    ' not used in default mode.
                    lDrawSpanLen = (2000 * DrawScale)                      '绘图时的墙面长
                    lDrawSpanW = (500 * DrawScale)                        '绘图时的墙宽
                    lDrawSpanH = (500 * DrawScale)                        '绘图时的墙厚
                    lDrawTopH = (600 * DrawScale)                         '绘图是的上柱高
                    lDrawDownH = (600 * DrawScale)                         '绘图时的下柱高
                    lDrawTopBoardW = (400 * DrawScale)                       '绘图时的上部板的宽
                    lDrawTopBoardH = (200 * DrawScale)                       '绘图时的上部板高
                    lDrawDownBoardW = (400 * DrawScale)                     '绘图时下部板的宽
                    lDrawDownBoardH = (200 * DrawScale)                     '绘图时下部板高
                    lDrawSteelDis = (lDrawSpanW / 7)                            '绘图时钢筋间距
                    lDrawTopDaJieDis = 300 * DrawScale                              '绘图时上部搭接距离
                    lDrawDownDaJieDis = 300 * DrawScale                              '绘图时下部搭接距离
                    lDrawTopDaJieLenDis = 300 * DrawScale                           '绘图时搭接长度距离
                    lDrawDownDaJieLenDis = 300 * DrawScale                         '绘图时下搭接长度距离
                    ' Example at 0.2: 20 pt text and 8 px dots, with a 14 px inset from the 100 px
                    ' width.
                    FontSize = (100 * DrawScale)
                    iSteelDrawDia = (40 * DrawScale)                         '绘图时点的直径
                End If
            End If
        End Set
    End Property
#End Region

#Region "绘制墙面"

    Friend Sub DrawSpanPlan(ByVal x As Long, ByVal y As Long, ByVal lWidth As Long, ByVal lHeight As Long, ByRef Graphic As System.Drawing.Graphics)
        Dim pBrush As New System.Drawing.SolidBrush(System.Drawing.Color.LightSeaGreen)
        Dim pPen As New System.Drawing.Pen(System.Drawing.Color.SeaGreen)
        Graphic.FillRectangle(pBrush, New RectangleF(x, y, lWidth, lHeight))
        Graphic.DrawLine(pPen, New PointF(x + 20, y + 20), New PointF(x + lWidth - 20, y + 20))
        Graphic.DrawLine(pPen, New PointF(x + 20, y + 20), New PointF(x + 20, y + lHeight))
        Graphic.DrawLine(pPen, New PointF(x + lWidth - 20, y + 20), New PointF(x + lWidth - 20, y + lHeight))
    End Sub


    '绘制墙 与绘制墙上面的板一起
    Friend Function DrawSpanPic(ByVal x As Long, ByVal y As Long, ByVal Deep As Long, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        ' Draws the top node, wall body and bottom node downward from (x, y), and records the hit
        ' areas used to edit values. Returns the left edge and width at the foot of the wall body,
        ' before the bottom node. Returns Nothing if any step throws.
        Dim clsPos As New cls_DrawPos
        ' Receives each annotation's text position. A Nothing result leaves the matching hit area
        ' unchanged.
        Dim pDrawPos As New cls_DrawPos
        Dim clsReturnPos As New cls_DrawPos
        Dim pBrush As New System.Drawing.SolidBrush(corTxtColor)
        ' Text height follows FontSize, which sngDrawScale sets. The scale must therefore be set
        ' before drawing for the labels to match the geometry.
        Dim pFont As New Font("宋体", FontSize, FontStyle.Regular)
        Try

            ' Only top types 4 and 6 get an anchor annotation.
            If iTopNodeType = 4 Or iTopNodeType = 6 Then
                '绘制锚长
                pDrawPos = DrawShuiPingShuZhiBiaoZhu(x - lDrawSteelDis * 4, y, -(lDrawSteelDis) * 4, lDrawTopBoardH, lDrawSteelDis * 8, sTopNodeAnchorLen.ToString, Graphic)
                ' The negative Height puts the horizontal dimension four insets above y. The
                ' vertical part lands four insets right of the wall's left edge, following the
                ' doubling in DrawShuiPingShuZhiBiaoZhu.
                If Not pDrawPos Is Nothing Then RectTopAnchorLenTxt = New Rectangle(pDrawPos.X, pDrawPos.Y, pDrawPos.Deep, FontSize)
            End If
            '绘制顶部节点
            clsPos = DrawNodeType(True, x, y, Deep, Graphic)
            ' RectSpan starts at the body top below the top joint and is lDrawSpanLen high. For
            ' joint types 2 and 3 the returned X and width are already widened, so RectSpan is
            ' wider than Deep.
            If Not clsPos Is Nothing Then RectSpan = New Rectangle(clsPos.X, clsPos.Y, clsPos.Deep, lDrawSpanLen) '记录绘制的位置
            ' 绘制顶部节点的墙体
            clsPos = DrawColumPlanline(blnShowLevelSteel, clsPos.X, clsPos.Y, clsPos.Deep, lDrawSpanLen, lDrawDownBoardH, Graphic)
            ' Copied here, before clsPos is reused for the bottom node, so the caller gets the
            ' foot of the wall body.
            clsReturnPos.X = clsPos.X
            clsReturnPos.Y = clsPos.Y
            clsReturnPos.Deep = clsPos.Deep
            '绘制文本
            Graphic.DrawString(iSpanNo.ToString & " 层", pFont, pBrush, clsPos.X + clsPos.Deep + 10, clsPos.Y - 20)
            ' 绘制与上部墙体之间的搭接
            DrawDaJiePosLen(clsPos.X + lDrawSteelDis, clsPos.Y, lDrawDownDaJieDis, lDrawDownDaJieLenDis, 3, Graphic)
            DrawDaJiePosLen(clsPos.X + clsPos.Deep - lDrawSteelDis, clsPos.Y, lDrawDownDaJieDis, lDrawDownDaJieLenDis, -3, Graphic)

            '绘制标注  
            '绘制下部搭接距离 
            pDrawPos = DrawShuZhiBiaoZhu((clsPos.X - lDrawDownBoardH + 10), clsPos.Y - lDrawDownDaJieDis, lDrawDownDaJieDis, 30, sDownDaJieDis.ToString, Graphic)
            If Not pDrawPos Is Nothing Then RectDownDaJieDisTxt = New Rectangle(pDrawPos.X, pDrawPos.Y, pDrawPos.Deep, FontSize)
            '绘制下部搭接长度距离
            pDrawPos = DrawShuZhiBiaoZhu((clsPos.X - lDrawDownBoardH + 10), clsPos.Y - lDrawDownDaJieDis - lDrawDownDaJieLenDis, lDrawDownDaJieLenDis, 30, GetDaJieFormat(sDownDaJieLen), Graphic)
            If Not pDrawPos Is Nothing Then RectDownDaJieLenDisTxt = New Rectangle(pDrawPos.X, pDrawPos.Y, pDrawPos.Deep, FontSize)
            ' 绘制墙高度标注 
            pDrawPos = DrawShuZhiBiaoZhu(clsPos.X - lDrawTopBoardH * 2, clsPos.Y - lDrawSpanLen - lDrawTopBoardH, lDrawSpanLen + lDrawTopBoardH, 50, lSpanLen.ToString, Graphic)
            If Not pDrawPos Is Nothing Then RectSpanLenTxt = New Rectangle(pDrawPos.X, pDrawPos.Y, pDrawPos.Deep, FontSize)
            '绘制上部板厚度的标注
            pDrawPos = DrawShuZhiBiaoZhu(clsPos.X + lDrawTopBoardW + clsPos.Deep, clsPos.Y - lDrawSpanLen - lDrawTopBoardH, lDrawTopBoardH, -30, lTopBoardH.ToString, Graphic)
            If Not pDrawPos Is Nothing Then RectTopBoardDeepTxt = New Rectangle(pDrawPos.X, pDrawPos.Y, pDrawPos.Deep, FontSize)
            '绘制底部节点
            clsPos = DrawNodeType(False, clsPos.X, clsPos.Y, clsPos.Deep, Graphic)

            ' The footing depth and anchor annotations belong only to bottom type 5.
            If iDownNodeType = 5 Then
                '绘制基础深指标
                pDrawPos = DrawShuZhiBiaoZhu(clsPos.X - lDrawDownBoardW * 3 + 5, clsPos.Y - lDrawDownBoardH, lDrawDownBoardH * 2, 30, lDownBoardH.ToString, Graphic)
                If Not pDrawPos Is Nothing Then RectDownBoardDeepTxt = New Rectangle(pDrawPos.X, pDrawPos.Y, pDrawPos.Deep, FontSize)
                '绘制基础内锚长度
                pDrawPos = DrawShuiPingBiaoZhu(clsPos.X - lDrawSteelDis * 5, clsPos.Y + lDrawDownBoardH, lDrawSteelDis * 3, lDrawSteelDis * 6, sDownBaseAnchorLen.ToString, Graphic)
                If Not pDrawPos Is Nothing Then RectDownAnchorLenTxt = New Rectangle(pDrawPos.X, pDrawPos.Y, pDrawPos.Deep, FontSize)
            End If
        Catch ex As Exception
            ' Whatever was painted before the exception stays on the Graphics; only the Nothing
            ' return signals the failure to the caller.
            clsReturnPos = Nothing
        End Try
        Return clsReturnPos
    End Function
    '绘制底部节点 
    '顶部节点上于底部节点 
    Private Function DrawNodeType(ByVal blnTopNode As Boolean, ByVal x As Long, ByVal y As Long, ByVal Deep As Long, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        Dim clsPos As cls_DrawPos
        Try
            If blnTopNode Then
                Select Case iTopNodeType
                    Case 1          '端部无暗柱
                        clsPos = DrawColumNodeType1(blnTopNode, x, y, Deep, Graphic)
                    Case 2          '填块砖
                        clsPos = DrawColumNodeType2(blnTopNode, x, y, Deep, Graphic)
                    Case 3          '墙插筋
                        clsPos = DrawColumNodeType3(blnTopNode, x, y, Deep, Graphic)
                    Case 4          '墙锚入梁或板内
                        ' Types 4 and 6 take no blnTopNode and never draw the stub above the top
                        ' storey, so a top storey of these types ends at its board.
                        clsPos = DrawColumNodeType4(x, y, Deep, Graphic)
                    Case 6          '外侧锚入
                        clsPos = DrawColumNodeType6(x, y, Deep, Graphic)
                End Select
            Else
                Select Case iDownNodeType
                    Case 1             '端部无暗柱
                        clsPos = DrawColumNodeType1(blnTopNode, x, y, Deep, Graphic)
                    Case 2             '填块砖
                        clsPos = DrawColumNodeType2(blnTopNode, x, y, Deep, Graphic)
                    Case 3             '墙插筋
                        clsPos = DrawColumNodeType3(blnTopNode, x, y, Deep, Graphic)
                    Case 5             '基础插筋
                        ' Type 5 likewise takes no blnTopNode and never draws the stub below
                        ' storey 1; the footing outline takes its place.
                        clsPos = DrawColumNodeType5(x, y, Deep, Graphic)
                End Select
            End If
        Catch ex As Exception
            ' Types 1 and 2 have no Try of their own, so their exceptions end up here and become a
            ' Nothing result.
            clsPos = Nothing
        End Try
        Return clsPos
    End Function


    '基础插筋
    Private Function DrawColumNodeType5(ByVal X As Single, ByVal Y As Single, ByVal Deep As Long, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        ' Draws the footing under the wall. Sloped shoulders reach 2 × lDrawDownBoardW past each
        ' face and drop YPos; vertical sides and a base follow at 2 × lDrawDownBoardH. Example: a
        ' board height of 20 px gives YPos 13.
        Dim pSteelPen As New System.Drawing.Pen(corSteelColor)         '点的线
        Dim pColuBorderPen As New Pen(corColumLineColor)            '柱边线
        Dim clsPos As New cls_DrawPos
        Dim ClsReturn As cls_DrawPos
        Dim pPoitnBrush As New System.Drawing.SolidBrush(System.Drawing.Color.Yellow)
        Dim temp As Integer
        Dim pFont As New Font("宋体", FontSize, FontStyle.Regular)
        ' Example: a 25 px board gives 16.67, stored as 17.
        Dim YPos As Long = lDrawDownBoardH * 2 / 3
        Try
            pColuBorderPen.Width = iLineW
            pSteelPen.Width = iSteelLineW
            '绘制墙面图 
            '绘制底部节点
            Graphic.DrawLine(pColuBorderPen, (X - lDrawDownBoardW * 2), Y + YPos, X, Y)
            '绘制基础 
            Graphic.DrawLine(pColuBorderPen, X + Deep, Y, (X + Deep + lDrawDownBoardW * 2), Y + YPos)
            ' The vertical sides drop from the shoulder ends to the base line, 2 × lDrawDownBoardH
            ' below Y.
            Graphic.DrawLine(pColuBorderPen, (X - lDrawDownBoardW * 2), Y + YPos, (X - lDrawDownBoardW * 2), Y + lDrawDownBoardH * 2)
            Graphic.DrawLine(pColuBorderPen, (X + Deep + lDrawDownBoardW * 2), Y + YPos, (X + Deep + lDrawDownBoardW * 2), Y + lDrawDownBoardH * 2)
            Graphic.DrawLine(pColuBorderPen, (X - lDrawDownBoardW * 2), Y + lDrawDownBoardH * 2, (X + Deep + lDrawDownBoardW * 2), Y + lDrawDownBoardH * 2)
            '如果有竖直筋则绘制竖直筋
            If sLengthwaysSteel.Length > 0 And blnShowLengthwaysSteel = True Then
                ' Vertical bars run down to one inset above the footing base, then bend outward 5
                ' insets on each side.
                Graphic.DrawLine(pSteelPen, X + lDrawSteelDis + 2, Y, X + lDrawSteelDis + 2, Y + lDrawDownBoardH * 2 - lDrawSteelDis)
                Graphic.DrawLine(pSteelPen, X + Deep - lDrawSteelDis, Y, X + Deep - lDrawSteelDis, Y + lDrawDownBoardH * 2 - lDrawSteelDis)
                ' The bent legs run along the footing one inset above the base line.
                Graphic.DrawLine(pSteelPen, X + lDrawSteelDis + 2, Y + lDrawDownBoardH * 2 - lDrawSteelDis, X - lDrawSteelDis * 5, Y + lDrawDownBoardH * 2 - lDrawSteelDis)
                Graphic.DrawLine(pSteelPen, X + Deep - lDrawSteelDis, Y + lDrawDownBoardH * 2 - lDrawSteelDis, X + Deep + lDrawSteelDis * 5, Y + lDrawDownBoardH * 2 - lDrawSteelDis)
            End If
            '绘制水平筋
            If (clsLevelSteel.Count > 0 Or clsLevelSteelL.Count > 0 Or clsLevelSteelR.Count > 0) And blnShowLevelSteel Then
                ' Dots are placed every 2 insets over one board height. The loop starts at 0, so
                ' 20 / 14 gives temp 1 and two dots a side.
                temp = lDrawDownBoardH / (lDrawSteelDis * 2)
                For i As Integer = 0 To temp
                    ' Each dot sits on the outer side of its bar line: left dots end at the bar
                    ' and right dots start at it.
                    Graphic.FillEllipse(pPoitnBrush, X + lDrawSteelDis - iSteelDrawDia, Y + lDrawSteelDis * 2 * i, iSteelDrawDia, iSteelDrawDia)
                    Graphic.FillEllipse(pPoitnBrush, X + Deep - lDrawSteelDis, Y + lDrawSteelDis * 2 * i, iSteelDrawDia, iSteelDrawDia)
                Next
            End If
            clsPos.X = X
            clsPos.Y = Y + lDrawTopBoardH
            clsPos.Deep = Deep
            ClsReturn = clsPos
        Catch ex As Exception
            ClsReturn = Nothing
        End Try
        Return ClsReturn
    End Function
    '顶部节点锚入墙体  
    Private Function DrawColumNodeType4(ByVal X As Single, ByVal Y As Single, ByVal Deep As Long, ByRef Graphic As System.Drawing.Graphics)
        ' Top joint where the wall bars anchor into the board. The board runs lDrawTopBoardW past
        ' both faces with a break mark at each end, and both bars bend outward 4 insets, one inset
        ' below the board top. Returns the point one board height lower at the same width.
        Dim pSteelPen As New System.Drawing.Pen(corSteelColor)         '点的线
        Dim pColuBorderPen As New Pen(corColumLineColor)            '柱边线
        Dim pPoitnBrush As New System.Drawing.SolidBrush(corTxtColor)
        Dim clsPos As New cls_DrawPos
        Dim ClsReturn
        Dim pFont As New Font("宋体", FontSize, FontStyle.Regular) '绘制文本的控制
        Dim temp As Integer
        Try
            pColuBorderPen.Width = iLineW
            pSteelPen.Width = iSteelLineW
            '绘制顶部墙平面图
            Graphic.DrawLine(pColuBorderPen, (X - lDrawTopBoardW), Y, (X + Deep + lDrawTopBoardW), Y)
            ' The underside is drawn only outside the faces, which leaves the wall open beneath
            ' the board.
            Graphic.DrawLine(pColuBorderPen, (X - lDrawTopBoardW), Y + lDrawTopBoardH, X, Y + lDrawTopBoardH)
            Graphic.DrawLine(pColuBorderPen, X + Deep, Y + lDrawTopBoardH, X + Deep + lDrawTopBoardW, Y + lDrawTopBoardH)
            ' Break marks at both board ends show that the board continues beyond the drawing.
            DrawShuZhiDuanDian((X - lDrawTopBoardW), Y, lDrawTopBoardH, Graphic)
            DrawShuZhiDuanDian(X + Deep + lDrawTopBoardW, Y, lDrawTopBoardH, Graphic)
            '如果有竖直筋则绘制竖直筋
            If sLengthwaysSteel.Length > 0 And blnShowLengthwaysSteel = True Then
                ' The bars start one inset below the board top, at the bend, and run down to the
                ' board underside, where the body segment continues them.
                Graphic.DrawLine(pSteelPen, X + lDrawSteelDis + 2, Y + lDrawSteelDis, X + lDrawSteelDis + 2, Y + lDrawTopBoardH)
                Graphic.DrawLine(pSteelPen, X + Deep - lDrawSteelDis, Y + lDrawSteelDis, X + Deep - lDrawSteelDis, Y + lDrawTopBoardH)
                Graphic.DrawLine(pSteelPen, X + lDrawSteelDis + 2, Y + lDrawSteelDis, X - lDrawSteelDis * 4, Y + lDrawSteelDis)
                Graphic.DrawLine(pSteelPen, X + Deep - lDrawSteelDis, Y + lDrawSteelDis, X + Deep + lDrawSteelDis * 4, Y + lDrawSteelDis)
            End If
            '绘制水平筋
            If (clsLevelSteel.Count > 0 Or clsLevelSteelL.Count > 0 Or clsLevelSteelR.Count > 0) And blnShowLevelSteel Then
                temp = lDrawTopBoardH / (lDrawSteelDis * 2)
                For i As Integer = 1 To temp
                Next
            End If
            ' X and width come back unchanged, so the body lines up with the joint; Y moves down
            ' one board height.
            clsPos.X = X
            clsPos.Y = Y + lDrawTopBoardH
            clsPos.Deep = Deep
            ClsReturn = clsPos
        Catch ex As Exception
            ClsReturn = Nothing
        End Try
        Return ClsReturn
    End Function
    ''' <summary>
    ''' Like type 4, but the board lies on the left only. The right face is closed by a vertical
    ''' line, and the right bar bends inward 5 insets, staying inside the wall.
    ''' </summary>
    Private Function DrawColumNodeType6(ByVal X As Single, ByVal Y As Single, ByVal Deep As Long, ByRef Graphic As System.Drawing.Graphics)
        Dim pSteelPen As New System.Drawing.Pen(corSteelColor)         '点的线
        Dim pColuBorderPen As New Pen(corColumLineColor)            '柱边线
        Dim pPoitnBrush As New System.Drawing.SolidBrush(corTxtColor)
        Dim clsPos As New cls_DrawPos
        Dim ClsReturn
        Dim pFont As New Font("宋体", FontSize, FontStyle.Regular) '绘制文本的控制
        Dim temp As Integer
        Try
            pColuBorderPen.Width = iLineW
            pSteelPen.Width = iSteelLineW
            '绘制顶部墙平面图
            Graphic.DrawLine(pColuBorderPen, (X - lDrawTopBoardW), Y, (X + Deep), Y)
            Graphic.DrawLine(pColuBorderPen, (X - lDrawTopBoardW), Y + lDrawTopBoardH, X, Y + lDrawTopBoardH)
            ' The right face is closed from the board underside up to the top.
            Graphic.DrawLine(pColuBorderPen, X + Deep, Y + lDrawTopBoardH, X + Deep, Y)
            ' Only one break mark is drawn, at the left board end.
            DrawShuZhiDuanDian((X - lDrawTopBoardW), Y, lDrawTopBoardH, Graphic)
            '如果有竖直筋则绘制竖直筋
            If sLengthwaysSteel.Length > 0 And blnShowLengthwaysSteel = True Then
                Graphic.DrawLine(pSteelPen, X + lDrawSteelDis + 2, Y + lDrawSteelDis, X + lDrawSteelDis + 2, Y + lDrawTopBoardH)
                Graphic.DrawLine(pSteelPen, X + Deep - lDrawSteelDis, Y + lDrawSteelDis, X + Deep - lDrawSteelDis, Y + lDrawTopBoardH)
                Graphic.DrawLine(pSteelPen, X + lDrawSteelDis + 2, Y + lDrawSteelDis, X - lDrawSteelDis * 4, Y + lDrawSteelDis)
                Graphic.DrawLine(pSteelPen, X + Deep - lDrawSteelDis, Y + lDrawSteelDis, X + Deep - lDrawSteelDis * 5, Y + lDrawSteelDis)
            End If
            '绘制水平筋
            If (clsLevelSteel.Count > 0 Or clsLevelSteelL.Count > 0 Or clsLevelSteelR.Count > 0) And blnShowLevelSteel Then
                temp = lDrawTopBoardH / (lDrawSteelDis * 2)
                For i As Integer = 1 To temp
                Next
            End If
            ' As in type 4, X and width come back unchanged and Y moves down one board height.
            clsPos.X = X
            clsPos.Y = Y + lDrawTopBoardH
            clsPos.Deep = Deep
            ClsReturn = clsPos
        Catch ex As Exception
            ClsReturn = Nothing
        End Try
        Return ClsReturn
    End Function
    ''' <summary>
    ''' Joint where the bars pass into the wall above or below. The board leaves a 2-inset gap
    ''' beside each face at its lower edge for the bent bars. The returned rectangle is 2 insets
    ''' wider on each side, so the next part is drawn wider.
    ''' </summary>
    Private Function DrawColumNodeType3(ByVal blnTopNode As Boolean, ByVal X As Single, ByVal Y As Single, ByVal Deep As Long, ByRef Graphic As System.Drawing.Graphics)
        Dim pSteelPen As New System.Drawing.Pen(corSteelColor)         '点的线
        Dim pColuBorderPen As New Pen(corColumLineColor)            '柱边线
        Dim pPoitnBrush As New System.Drawing.SolidBrush(corTxtColor)
        Dim clsPos As New cls_DrawPos
        ' Receives the text positions of the lap annotations.
        Dim clsPos1 As New cls_DrawPos
        Dim ClsReturn
        Dim pFont As New Font("宋体", FontSize, FontStyle.Regular) '绘制文本的控制
        Dim temp As Integer
        Try
            pColuBorderPen.Width = iLineW
            pSteelPen.Width = iSteelLineW
            '绘制顶部上柱
            If iSpanNo = iSpanNos And blnTopNode Then
                clsPos = DrawColumPlanline(False, X, Y, Deep, lDrawTopH, 30, Graphic)
                DrawShuiPingDuanDian(X, Y, Deep, Graphic)
                X = clsPos.X
                Y = clsPos.Y
                Deep = clsPos.Deep
            End If
            '绘制与上部墙体之间的搭接
            DrawDaJiePosLen(X + lDrawSteelDis, Y, lDrawTopDaJieDis, lDrawTopDaJieLenDis, 3, Graphic)
            DrawDaJiePosLen(X + Deep - lDrawSteelDis, Y, lDrawTopDaJieDis, lDrawTopDaJieLenDis, -3, Graphic)
            '绘制标注  
            If blnTopNode Then
                '绘制上部搭接距离
                clsPos1 = DrawShuZhiBiaoZhu((X - lDrawTopBoardH + 10), Y - lDrawTopDaJieDis, lDrawTopDaJieDis, 30, sTopDaJieDis.ToString, Graphic)
                If Not clsPos1 Is Nothing Then RectTopDaJieDisTxt = New Rectangle(clsPos1.X, clsPos1.Y, clsPos1.Deep, FontSize)
            Else
                '绘制下部搭接距离 
                clsPos1 = DrawShuZhiBiaoZhu((X - lDrawDownBoardH + 10), Y - lDrawDownDaJieDis, lDrawDownDaJieDis, 30, sDownDaJieDis.ToString, Graphic)
                If Not clsPos1 Is Nothing Then RectDownDaJieDisTxt = New Rectangle(clsPos1.X, clsPos1.Y, clsPos1.Deep, FontSize)
            End If
            If blnTopNode Then
                '绘制上部搭接长度距离
                clsPos1 = DrawShuZhiBiaoZhu((X - lDrawTopBoardH + 10), Y - lDrawTopDaJieDis - lDrawTopDaJieLenDis, lDrawTopDaJieLenDis, 30, GetDaJieFormat(sTopDaJieLen), Graphic)
                If Not clsPos1 Is Nothing Then RectTopDaJieLenDisTxt = New Rectangle(clsPos1.X, clsPos1.Y, clsPos1.Deep, FontSize)
            Else
                '绘制下部搭接长度距离
                clsPos1 = DrawShuZhiBiaoZhu((X - lDrawDownBoardH + 10), Y - lDrawDownDaJieDis - lDrawDownDaJieLenDis, lDrawDownDaJieLenDis, 30, GetDaJieFormat(sDownDaJieLen), Graphic)
                If Not clsPos1 Is Nothing Then RectDownDaJieLenDisTxt = New Rectangle(clsPos1.X, clsPos1.Y, clsPos1.Deep, FontSize)
            End If
            '绘制顶部墙平面图
            Graphic.DrawLine(pColuBorderPen, (X - lDrawTopBoardW), Y, X, Y)
            ' The underside stops 2 insets short of the face, which leaves the gap for the bent
            ' bars.
            Graphic.DrawLine(pColuBorderPen, (X - lDrawTopBoardW), Y + lDrawTopBoardH, X - lDrawSteelDis * 2, Y + lDrawTopBoardH)
            Graphic.DrawLine(pColuBorderPen, X + Deep, Y, X + Deep + lDrawTopBoardW, Y)
            Graphic.DrawLine(pColuBorderPen, X + Deep + lDrawSteelDis * 2, Y + lDrawTopBoardH, X + Deep + lDrawTopBoardW, Y + lDrawTopBoardH)
            DrawShuZhiDuanDian((X - lDrawTopBoardW), Y, lDrawTopBoardH, Graphic)
            DrawShuZhiDuanDian(X + Deep + lDrawTopBoardW, Y, lDrawTopBoardH, Graphic)

            '如果有竖直筋则绘制竖直筋
            If sLengthwaysSteel.Length > 0 And blnShowLengthwaysSteel Then
                ' Bars sit one inset outside each face and bend 3 insets back across it.
                Graphic.DrawLine(pSteelPen, X - lDrawSteelDis + 2, Y + lDrawSteelDis, X - lDrawSteelDis + 2, Y + lDrawTopBoardH)
                ' The right bar sits one inset outside the right face. Together with the left bar,
                ' this matches the widened width returned below.
                Graphic.DrawLine(pSteelPen, X + Deep + lDrawSteelDis, Y + lDrawSteelDis, X + Deep + lDrawSteelDis, Y + lDrawTopBoardH)
                Graphic.DrawLine(pSteelPen, X - lDrawSteelDis + 2, Y + lDrawSteelDis, X + lDrawSteelDis * 3, Y + lDrawSteelDis)
                Graphic.DrawLine(pSteelPen, X + Deep + lDrawSteelDis, Y + lDrawSteelDis, X + Deep - lDrawSteelDis * 3, Y + lDrawSteelDis)
            End If
            '绘制水平筋
            If (clsLevelSteel.Count > 0 Or clsLevelSteelL.Count > 0 Or clsLevelSteelR.Count > 0) And blnShowLevelSteel Then
                temp = lDrawTopBoardH / (lDrawSteelDis * 2)
                For i As Integer = 1 To temp
                Next
            End If
            ' Example: Deep 50 with inset 7 returns X − 14 and width 78.
            clsPos.X = X - lDrawSteelDis * 2
            clsPos.Y = Y + lDrawTopBoardH
            clsPos.Deep = Deep + lDrawSteelDis * 4
            '绘制下部上柱
            If iSpanNo = 1 And blnTopNode = False Then
                clsPos = DrawColumPlanline(False, clsPos.X, clsPos.Y, clsPos.Deep, lDrawDownH, 0, Graphic)
                DrawShuiPingDuanDian(clsPos.X, clsPos.Y, clsPos.Deep, Graphic)
                X = clsPos.X
                Y = clsPos.Y
                Deep = clsPos.Deep
            End If
            ClsReturn = clsPos
        Catch ex As Exception
            ClsReturn = Nothing
        End Try
        Return ClsReturn
    End Function
    ''' <summary>
    ''' Board on the left only, with the right face closed by a vertical line. Only the left side is
    ''' widened by 2 insets, so the right face of the next part stays aligned.
    ''' </summary>
    Private Function DrawColumNodeType2(ByVal blnTopNode As Boolean, ByVal X As Single, ByVal Y As Single, ByVal Deep As Long, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        Dim pSteelPen As New System.Drawing.Pen(corSteelColor)         '点的线
        Dim pColuBorderPen As New Pen(corColumLineColor)            '柱边线
        Dim pPoitnBrush As New System.Drawing.SolidBrush(corTxtColor)
        Dim pPoitnBrushYellow As New System.Drawing.SolidBrush(Color.Yellow) '绘制点使用的画刷
        Dim clsPos As New cls_DrawPos
        Dim pFont As New Font("宋体", FontSize, FontStyle.Regular) '绘制文本的控制
        Dim temp As Integer
        Dim clsPos1 As New cls_DrawPos
        ' No Try here, so an exception propagates to DrawNodeType, which catches it and returns
        ' Nothing.
        pSteelPen.Width = iSteelLineW
        pColuBorderPen.Width = iLineW
        '绘制顶部上柱
        If iSpanNo = iSpanNos And blnTopNode Then
            clsPos = DrawColumPlanline(False, X, Y, Deep, lDrawTopH, 30, Graphic)
            DrawShuiPingDuanDian(X, Y, Deep, Graphic)
            X = clsPos.X
            Y = clsPos.Y
            Deep = clsPos.Deep
        End If
        '绘制与上部墙体之间的搭接
        DrawDaJiePosLen(X + lDrawSteelDis, Y, lDrawTopDaJieDis, lDrawTopDaJieLenDis, 3, Graphic)
        DrawDaJiePosLen(X + Deep - lDrawSteelDis, Y, lDrawTopDaJieDis, lDrawTopDaJieLenDis, -3, Graphic)
        '绘制标注  
        If blnTopNode Then
            '绘制上部搭接距离
            clsPos1 = DrawShuZhiBiaoZhu((X - lDrawTopBoardH + 10), Y - lDrawTopDaJieDis, lDrawTopDaJieDis, 30, sTopDaJieDis.ToString, Graphic)
            If Not clsPos1 Is Nothing Then RectTopDaJieDisTxt = New Rectangle(clsPos1.X, clsPos1.Y, clsPos1.Deep, FontSize)
        Else
            '绘制下部搭接距离 
            clsPos1 = DrawShuZhiBiaoZhu((X - lDrawDownBoardH + 10), Y - lDrawDownDaJieDis, lDrawDownDaJieDis, 30, sDownDaJieDis.ToString, Graphic)
            If Not clsPos1 Is Nothing Then RectDownDaJieDisTxt = New Rectangle(clsPos1.X, clsPos1.Y, clsPos1.Deep, FontSize)
        End If
        If blnTopNode Then
            '绘制上部搭接长度距离
            clsPos1 = DrawShuZhiBiaoZhu((X - lDrawTopBoardH + 10), Y - lDrawTopDaJieDis - lDrawTopDaJieLenDis, lDrawTopDaJieLenDis, 30, GetDaJieFormat(sTopDaJieLen), Graphic)
            If Not clsPos1 Is Nothing Then RectTopDaJieLenDisTxt = New Rectangle(clsPos1.X, clsPos1.Y, clsPos1.Deep, FontSize)
        Else
            '绘制下部搭接长度距离
            clsPos1 = DrawShuZhiBiaoZhu((X - lDrawDownBoardH + 10), Y - lDrawDownDaJieDis - lDrawDownDaJieLenDis, lDrawDownDaJieLenDis, 30, GetDaJieFormat(sDownDaJieLen), Graphic)
            If Not clsPos1 Is Nothing Then RectDownDaJieLenDisTxt = New Rectangle(clsPos1.X, clsPos1.Y, clsPos1.Deep, FontSize)
        End If

        '绘制顶部墙平面图
        Graphic.DrawLine(pColuBorderPen, (X - lDrawTopBoardW), Y, X, Y)
        Graphic.DrawLine(pColuBorderPen, (X - lDrawTopBoardW), Y + lDrawTopBoardH, X - lDrawSteelDis * 2, Y + lDrawTopBoardH)
        ' The right face is drawn the full board height, because no board lies on that side.
        Graphic.DrawLine(pColuBorderPen, X + Deep, Y, X + Deep, Y + lDrawTopBoardH)
        DrawShuZhiDuanDian((X - lDrawTopBoardW), Y, lDrawTopBoardH, Graphic)
        '如果有竖直筋则绘制竖直筋
        If sLengthwaysSteel.Length > 0 And blnShowLengthwaysSteel Then
            Graphic.DrawLine(pSteelPen, X - lDrawSteelDis + 2, Y + lDrawSteelDis, X - lDrawSteelDis + 2, Y + lDrawTopBoardH)
            ' The left bar sits outside the face and bends 4 insets across it, one inset further
            ' than in type 3.
            Graphic.DrawLine(pSteelPen, X - lDrawSteelDis + 2, Y + lDrawSteelDis, X + lDrawSteelDis * 4, Y + lDrawSteelDis)
            ' The right bar stays straight inside the wall, starting at the board top rather than
            ' one inset below it.
            Graphic.DrawLine(pSteelPen, X + Deep - lDrawSteelDis, Y, X + Deep - lDrawSteelDis, Y + lDrawTopBoardH)
        End If
        '绘制水平筋
        If (clsLevelSteel.Count > 0 Or clsLevelSteelL.Count > 0 Or clsLevelSteelR.Count > 0) And blnShowLevelSteel Then
            temp = lDrawTopBoardH / (lDrawSteelDis * 2)
            For i As Integer = 1 To temp
            Next
        End If
        clsPos.X = X - lDrawSteelDis * 2
        clsPos.Y = Y + lDrawTopBoardH
        ' Example: Deep 50 with inset 7 returns X − 14 and width 64, so the right face stays where
        ' it was.
        clsPos.Deep = Deep + lDrawSteelDis * 2
        '绘制下部上柱
        If iSpanNo = 1 And blnTopNode = False Then
            clsPos = DrawColumPlanline(False, clsPos.X, clsPos.Y, clsPos.Deep, lDrawDownH, 0, Graphic)
            DrawShuiPingDuanDian(clsPos.X, clsPos.Y, clsPos.Deep, Graphic)
            X = clsPos.X
            Y = clsPos.Y
            Deep = clsPos.Deep
        End If
        Return clsPos
    End Function
    '绘制暗柱是矩形柱
    Private Function DrawColumNodeType1(ByVal blnTopNode As Boolean, ByVal X As Single, ByVal Y As Single, ByVal Deep As Long, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        ' Plain joint: the board is on both sides, the bars pass straight through, and the width
        ' is unchanged.
        Dim pSteelPen As New System.Drawing.Pen(corSteelColor)         '点的线
        Dim pColuBorderPen As New Pen(corColumLineColor)            '柱边线
        Dim pPoitnBrushYellow As New System.Drawing.SolidBrush(Color.Yellow) '绘制点使用的画刷
        Dim pPoitnBrush As New System.Drawing.SolidBrush(corTxtColor)
        Dim pFont As New Font("宋体", FontSize, FontStyle.Regular) '绘制文本的控制
        Dim temp As Integer
        Dim clsPos As New cls_DrawPos
        Dim clsPos1 As New cls_DrawPos

        ' No Try here either, so exceptions reach DrawNodeType, as with DrawColumNodeType2.
        pSteelPen.Width = iSteelLineW
        pColuBorderPen.Width = iLineW
        '绘制顶部上柱
        If iSpanNo = iSpanNos And blnTopNode Then
            clsPos = DrawColumPlanline(False, X, Y, Deep, lDrawTopH, 30, Graphic)
            DrawShuiPingDuanDian(X, Y, Deep, Graphic)
            X = clsPos.X
            Y = clsPos.Y
            Deep = clsPos.Deep
        End If
        '绘制与上部墙体之间的搭接
        DrawDaJiePosLen(X + lDrawSteelDis, Y, lDrawTopDaJieDis, lDrawTopDaJieLenDis, 3, Graphic)
        DrawDaJiePosLen(X + Deep - lDrawSteelDis, Y, lDrawTopDaJieDis, lDrawTopDaJieLenDis, -3, Graphic)
        '绘制标注  
        If blnTopNode Then
            '绘制上部搭接距离
            clsPos1 = DrawShuZhiBiaoZhu((X - lDrawTopBoardH + 10), Y - lDrawTopDaJieDis, lDrawTopDaJieDis, 30, sTopDaJieDis.ToString, Graphic)
            If Not clsPos1 Is Nothing Then RectTopDaJieDisTxt = New Rectangle(clsPos1.X, clsPos1.Y, clsPos1.Deep, FontSize)
        Else
            '绘制下部搭接距离 
            clsPos1 = DrawShuZhiBiaoZhu((X - lDrawDownBoardH + 10), Y - lDrawDownDaJieDis, lDrawDownDaJieDis, 30, sDownDaJieDis.ToString, Graphic)
            If Not clsPos1 Is Nothing Then RectDownDaJieDisTxt = New Rectangle(clsPos1.X, clsPos1.Y, clsPos1.Deep, FontSize)
        End If
        If blnTopNode Then
            '绘制上部搭接长度距离
            clsPos1 = DrawShuZhiBiaoZhu((X - lDrawTopBoardH + 10), Y - lDrawTopDaJieDis - lDrawTopDaJieLenDis, lDrawTopDaJieLenDis, 30, GetDaJieFormat(sTopDaJieLen), Graphic)
            If Not clsPos1 Is Nothing Then RectTopDaJieLenDisTxt = New Rectangle(clsPos1.X, clsPos1.Y, clsPos1.Deep, FontSize)
        Else
            '绘制下部搭接长度距离
            clsPos1 = DrawShuZhiBiaoZhu((X - lDrawDownBoardH + 10), Y - lDrawDownDaJieDis - lDrawDownDaJieLenDis, lDrawDownDaJieLenDis, 30, GetDaJieFormat(sDownDaJieLen), Graphic)
            If Not clsPos1 Is Nothing Then RectDownDaJieLenDisTxt = New Rectangle(clsPos1.X, clsPos1.Y, clsPos1.Deep, FontSize)
        End If
        '绘制顶部墙平面图
        Graphic.DrawLine(pColuBorderPen, (X - lDrawTopBoardW), Y, X, Y)
        Graphic.DrawLine(pColuBorderPen, X + Deep, Y, X + Deep + lDrawTopBoardW, Y)
        Graphic.DrawLine(pColuBorderPen, (X - lDrawTopBoardW), Y + lDrawTopBoardH, X, Y + lDrawTopBoardH)
        Graphic.DrawLine(pColuBorderPen, X + Deep, Y + lDrawTopBoardH, X + Deep + lDrawTopBoardW, Y + lDrawTopBoardH)
        DrawShuZhiDuanDian((X - lDrawTopBoardW), Y, lDrawTopBoardH, Graphic)
        DrawShuZhiDuanDian(X + Deep + lDrawTopBoardW, Y, lDrawTopBoardH, Graphic)
        '如果有竖直筋则绘制竖直筋
        If sLengthwaysSteel.Length > 0 And blnShowLengthwaysSteel Then
            ' The bars pass straight through the board at the normal inset, with no bend.
            Graphic.DrawLine(pSteelPen, X + lDrawSteelDis + 2, Y, X + lDrawSteelDis + 2, Y + lDrawTopBoardH)
            Graphic.DrawLine(pSteelPen, X + Deep - lDrawSteelDis, Y, X + Deep - lDrawSteelDis, Y + lDrawTopBoardH)
        End If
        '绘制水平筋
        If (clsLevelSteel.Count > 0 Or clsLevelSteelL.Count > 0 Or clsLevelSteelR.Count > 0) And blnShowLevelSteel Then
            temp = lDrawTopBoardH / (lDrawSteelDis * 2)
            For i As Integer = 1 To temp
            Next
        End If
        ' The position is returned unchanged in X and width, one board height lower.
        clsPos.X = X
        clsPos.Y = Y + lDrawTopBoardH
        clsPos.Deep = Deep

        '绘制下部上柱
        If iSpanNo = 1 And blnTopNode = False Then
            clsPos = DrawColumPlanline(False, clsPos.X, clsPos.Y, clsPos.Deep, lDrawDownH, 0, Graphic)
            DrawShuiPingDuanDian(clsPos.X, clsPos.Y, clsPos.Deep, Graphic)
            X = clsPos.X
            Y = clsPos.Y
            Deep = clsPos.Deep
        End If
        Return clsPos
    End Function
    '绘制上柱  
    Private Function DrawColumPlanline(ByVal blnDrawHook As Boolean, ByVal X As Single, ByVal Y As Single, ByVal Deep As Integer, ByVal height As Integer, ByVal addSteelLen As Long, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        ' Draws a wall segment of the given height: both faces, and the two vertical bars extended
        ' addSteelLen below. When blnDrawHook is set and any horizontal table has entries, dots
        ' are drawn every 2 insets. Returns the foot of the segment, or Nothing if drawing throws.
        Dim ClsPos As New cls_DrawPos
        ' Left unset until the end of the Try, so an exception makes the function return Nothing.
        Dim ClsResturn As cls_DrawPos
        Dim pSteelPen As New System.Drawing.Pen(corSteelColor)         '点的线
        Dim pColuBorderPen As New Pen(corColumLineColor)            '柱边线
        Dim pPoitnBrushYellow As New System.Drawing.SolidBrush(Color.Yellow) '绘制点使用的画刷
        Dim pPoitnBrush As New System.Drawing.SolidBrush(corTxtColor)
        Dim pFont As New Font("宋体", FontSize, FontStyle.Regular) '绘制文本的控制
        Dim temp As Integer
        Try
            pColuBorderPen.Width = iLineW
            pSteelPen.Width = iSteelLineW
            '绘制顶部墙平面图
            Graphic.DrawLine(pColuBorderPen, X, Y, X, Y + height)
            Graphic.DrawLine(pColuBorderPen, (X + Deep), Y, X + Deep, Y + height)
            '如果有竖直筋则绘制竖直筋
            If sLengthwaysSteel.Length > 0 And blnShowLengthwaysSteel Then
                ' The left bar is offset 2 px further in than the inset, as in every joint drawer,
                ' so the bars line up across joints.
                Graphic.DrawLine(pSteelPen, X + lDrawSteelDis + 2, Y, X + lDrawSteelDis + 2, Y + height + addSteelLen)
                Graphic.DrawLine(pSteelPen, X + Deep - lDrawSteelDis, Y, X + Deep - lDrawSteelDis, Y + height + addSteelLen)
            End If
            '绘制水平筋
            If (clsLevelSteel.Count > 0 Or clsLevelSteelL.Count > 0 Or clsLevelSteelR.Count > 0) And blnDrawHook Then
                ' The board dot count uses lDrawTopBoardH: 20 / 14 is 1.43, stored as 1, so one
                ' dot is drawn a side from i = 1.
                temp = lDrawTopBoardH / (lDrawSteelDis * 2)
                ' When the top board counts for horizontal bars, dots also run up through the
                ' board above Y.
                If blnCountBoardLevelSteel Then
                    For i As Integer = 1 To temp
                        ' Board dots start lDrawTopBoardH above Y, step 2 insets, and are lifted
                        ' by two dot diameters.
                        Graphic.FillEllipse(pPoitnBrushYellow, X + lDrawSteelDis - iSteelDrawDia, Y - lDrawTopBoardH + lDrawSteelDis * 2 * i - iSteelDrawDia * 2, iSteelDrawDia, iSteelDrawDia)
                        Graphic.FillEllipse(pPoitnBrushYellow, X + Deep - lDrawSteelDis, Y - lDrawTopBoardH + lDrawSteelDis * 2 * i - iSteelDrawDia * 2, iSteelDrawDia, iSteelDrawDia)
                    Next
                End If
                ' Example: 200 px at 14 px steps gives temp 14, and the loop from 0 draws 15 dots
                ' a side.
                temp = lDrawSpanLen / (lDrawSteelDis * 2)
                For i As Integer = 0 To temp
                    ' Body dots start at Y itself, so the first pair sits at the top of the
                    ' segment.
                    Graphic.FillEllipse(pPoitnBrushYellow, X + lDrawSteelDis - iSteelDrawDia, Y + lDrawSteelDis * 2 * i, iSteelDrawDia, iSteelDrawDia)
                    Graphic.FillEllipse(pPoitnBrushYellow, X + Deep - lDrawSteelDis, Y + lDrawSteelDis * 2 * i, iSteelDrawDia, iSteelDrawDia)
                Next
            End If
            ' The foot is returned with X and width unchanged.
            ClsPos.X = X
            ClsPos.Y = Y + height
            ClsPos.Deep = Deep
            ClsResturn = ClsPos
        Catch ex As Exception

        End Try
        Return ClsResturn
    End Function
#End Region
    ''' <summary>
    ''' Horizontal break mark across Width. It overshoots 10 px at both ends and zigzags between 2/5
    ''' and 3/5 of the width with a rise of Width / 8. Example: Width 100 gives the zigzag from x +
    ''' 40 to x + 60 with a rise of 12, since 12.5 rounds to the even 12.
    ''' </summary>
    Private Sub DrawShuiPingDuanDian(ByVal x As Long, ByVal y As Long, ByVal Width As Long, ByRef Graphic As System.Drawing.Graphics)
        Dim pLinePen As New System.Drawing.Pen(corColumLineColor)                            '柱边线
        ' How far the mark overshoots beyond each end of Width.
        Dim lHeight As Long = 10
        ' Rounded when stored as Long. Example: Width 78 gives 15.6, stored as 16.
        Dim isngWid As Long = Width / 5
        Dim isngHei As Long = Width / 8
        pLinePen.Width = iColumLineW
        Graphic.DrawLine(pLinePen, x - lHeight, y, x + isngWid * 2, y)
        Graphic.DrawLine(pLinePen, x + isngWid * 2, y, x + isngWid * 2, y + isngHei)
        ' The diagonal runs from isngHei below the line to isngHei above it, forming the zigzag.
        Graphic.DrawLine(pLinePen, x + isngWid * 2, y + isngHei, x + isngWid * 3, y - isngHei)
        Graphic.DrawLine(pLinePen, x + isngWid * 3, y - isngHei, x + isngWid * 3, y)
        ' Returns to the line and overshoots 10 px past the right end.
        Graphic.DrawLine(pLinePen, x + isngWid * 3, y, x + Width + lHeight, y)
    End Sub
    ''' <summary>
    ''' Vertical version of the same break mark, used at the board ends.
    ''' </summary>
    Private Sub DrawShuZhiDuanDian(ByVal x As Long, ByVal y As Long, ByVal Height As Long, ByRef Graphic As System.Drawing.Graphics)
        Dim pLinePen As New System.Drawing.Pen(corColumLineColor)                            '柱边线
        Dim lWidth As Long = 10
        ' Here isngWid is measured along the height and isngHei sideways; the names follow the
        ' horizontal version.
        Dim isngWid As Long = Height / 5
        Dim isngHei As Long = Height / 8
        pLinePen.Width = iColumLineW
        Graphic.DrawLine(pLinePen, x, y - lWidth, x, y + isngWid * 2)
        Graphic.DrawLine(pLinePen, x, y + isngWid * 2, x + isngHei, y + isngWid * 2)
        ' The diagonal crosses from isngHei right of the line to isngHei left of it.
        Graphic.DrawLine(pLinePen, x + isngHei, y + isngWid * 2, x - isngHei, y + isngWid * 3)
        Graphic.DrawLine(pLinePen, x - isngHei, y + isngWid * 3, x, y + isngWid * 3)
        Graphic.DrawLine(pLinePen, x, y + isngWid * 3, x, y + Height + lWidth)
    End Sub
    ''' <summary>
    ''' Marks a lap zone on one bar: one tick at Pos above Y and another Len further up. The first
    ''' tick points down and the second up, so both point away from the zone; DianLen's sign sets
    ''' the side. Nothing is drawn without vertical bars.
    ''' </summary>
    Private Sub DrawDaJiePosLen(ByVal x As Long, ByVal Y As Long, ByVal Pos As Long, ByVal Len As Long, ByVal DianLen As Long, ByVal Graphic As Graphics)
        Dim pLinePen As New Pen(corSteelColor)
        ' Drawn with the bar pen width, so the ticks read as part of the bar.
        pLinePen.Width = iSteelLineW
        If sLengthwaysSteel.Length > 0 And blnShowLengthwaysSteel Then
            ' Lower tick from the bar at Y − Pos, going |DianLen| down and DianLen sideways.
            ' Example: Pos 30 and DianLen 3 run from (x, Y − 30) to (x − 3, Y − 27).
            Graphic.DrawLine(pLinePen, x, Y - Pos, x - DianLen, Y - Pos + Math.Abs(DianLen))
            ' Upper tick at Y − Pos − Len, going |DianLen| up with the same sideways offset.
            Graphic.DrawLine(pLinePen, x, Y - Pos - Len, x - DianLen, Y - Pos - Len - Math.Abs(DianLen))
        End If
    End Sub
    '绘制竖直标注线
    Private Function DrawShuZhiBiaoZhu(ByVal x As Long, ByVal y As Long, ByVal Height As Long, ByVal lLen As Long, ByVal sTxt As String, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        ' Vertical dimension between y and y + Height, with the dimension line lLen to the left of
        ' x (to the right when lLen is negative) and the text beside it. When blnSelWallSpan is
        ' False nothing is drawn, but the same text position is returned so the hit areas still
        ' match. The returned width is FontSize per character, an estimate.
        Dim pLinePen As New System.Drawing.Pen(corLineColor)
        Dim pFont As New Font("宋体", FontSize, FontStyle.Regular)
        Dim pBrush As New System.Drawing.SolidBrush(corTxtColor)
        ' The tick and overshoot size is one bar inset, so the annotation marks scale with the
        ' drawing.
        Dim iLen As Integer = lDrawSteelDis
        Dim ClsPos As New cls_DrawPos
        If blnSelWallSpan = False Then
            ClsPos.X = x - lLen + iLen
            ' Half the gap between Height and FontSize, taken as an absolute value so the text
            ' stays below y even when the span is shorter than the font. Example: Height 30 and
            ' FontSize 10 give y + 10.
            ClsPos.Y = y + (Math.Abs(Height - FontSize) / 2)
            ClsPos.Deep = (FontSize * sTxt.Length)
            Return ClsPos
        End If
        pLinePen.Width = iLineW
        ' The two flips cancel. The extension lines overshoot on lLen's side; the dimension line
        ' and ticks use the original inset.
        iLen = IIf(lLen > 0, iLen, 0 - iLen)
        ' The extension lines run from x to one inset past the dimension line. Example: lLen 30
        ' and inset 7 reach x − 37; lLen −30 reaches x + 37.
        Graphic.DrawLine(pLinePen, x, y, x - lLen - iLen, y)
        Graphic.DrawLine(pLinePen, x, y + Height, x - lLen - iLen, y + Height)
        iLen = IIf(lLen > 0, iLen, 0 - iLen)
        ' The dimension line sits at x − lLen and overshoots one inset past both ends; iLen is
        ' back to its positive value here.
        Graphic.DrawLine(pLinePen, x - lLen, y - iLen, x - lLen, y + Height + iLen)
        ' Oblique ticks at both ends, each running from one inset lower left to one inset upper
        ' right.
        Graphic.DrawLine(pLinePen, x - lLen - iLen, y + iLen, x - lLen + iLen, y - iLen)
        Graphic.DrawLine(pLinePen, x - lLen - iLen, y + Height + iLen, x - lLen + iLen, y + Height - iLen)
        ' The text starts one inset right of the dimension line, whichever side of x that line is
        ' on.
        Graphic.DrawString(sTxt, pFont, pBrush, x - lLen + iLen, y + Math.Abs(Height - FontSize) / 2)
        ClsPos.X = x - lLen + iLen
        ClsPos.Y = y + (Math.Abs(Height - FontSize) / 2)
        ClsPos.Deep = (FontSize * sTxt.Length)
        Return ClsPos
    End Function
    ''' <summary>
    ''' Horizontal dimension lLen long, drawn Height below y, with the text under it. The inset is
    ''' negated once for each of lLen and Height that is not positive, then restored before the
    ''' ticks.
    ''' </summary>
    Private Function DrawShuiPingBiaoZhu(ByVal x As Long, ByVal y As Long, ByVal Height As Long, ByVal lLen As Long, ByVal sTxt As String, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        Dim pLinePen As New System.Drawing.Pen(corLineColor)
        Dim pFont As New Font("宋体", FontSize, FontStyle.Regular)
        Dim pBrush As New System.Drawing.SolidBrush(corTxtColor)
        Dim iLen As Integer = lDrawSteelDis
        Dim CLsPos As New cls_DrawPos

        ' Unselected walls return only the text position, computed as if the inset were positive.
        If blnSelWallSpan = False Then
            CLsPos.X = x + iLen
            CLsPos.Y = y + Height + iLen
            CLsPos.Deep = (FontSize * sTxt.Length)
            Return CLsPos
        End If
        pLinePen.Width = iLineW
        ' Negated once per non-positive argument. With both arguments positive it stays the inset,
        ' so the extension lines end one inset beyond the dimension line. Example: Height 21 with
        ' inset 7 ends them at y + 28.
        iLen = IIf(lLen > 0, iLen, 0 - iLen)
        iLen = IIf(Height > 0, iLen, 0 - iLen)
        Graphic.DrawLine(pLinePen, x, y, x, y + Height + iLen)
        Graphic.DrawLine(pLinePen, x + lLen, y, x + lLen, y + Height + iLen)
        ' The same two conditional flips restore the original sign.
        iLen = IIf(lLen > 0, iLen, 0 - iLen)
        iLen = IIf(Height > 0, iLen, 0 - iLen)
        ' The dimension line lies at y + Height and runs one inset beyond each end.
        Graphic.DrawLine(pLinePen, x - iLen, y + Height, x + lLen + iLen, y + Height)
        Graphic.DrawLine(pLinePen, x - iLen, y + Height + iLen, x + iLen, y + Height - iLen)
        Graphic.DrawLine(pLinePen, x + lLen - iLen, y + Height + iLen, x + lLen + iLen, y + Height - iLen)
        ' The text sits one inset right of x and one inset below the line.
        Graphic.DrawString(sTxt, pFont, pBrush, x + iLen, y + Height + iLen)
        CLsPos.X = x + iLen
        CLsPos.Y = y + Height + iLen
        CLsPos.Deep = (FontSize * sTxt.Length)
        Return CLsPos
    End Function
    ''' <summary>
    ''' Horizontal dimension lLenShuiPing long at y + Height, plus a vertical one lHeightShuZhi
    ''' tall, drawn twice Height to the left of x. The returned position is that of the horizontal
    ''' text.
    ''' </summary>
    Private Function DrawShuiPingShuZhiBiaoZhu(ByVal x As Long, ByVal y As Long, ByVal Height As Long, _
                            ByVal lHeightShuZhi As Long, ByVal lLenShuiPing As Long, ByVal sTxt As String, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        Dim pLinePen As New System.Drawing.Pen(corLineColor)
        Dim pFont As New Font("宋体", FontSize, FontStyle.Regular)
        Dim pBrush As New System.Drawing.SolidBrush(corTxtColor)
        Dim iLen As Integer = lDrawSteelDis
        Dim CLsPos As New cls_DrawPos

        If blnSelWallSpan = False Then
            CLsPos.X = x + iLen
            CLsPos.Y = y + Height + iLen
            CLsPos.Deep = (FontSize * sTxt.Length)
            Return CLsPos
        End If
        pLinePen.Width = iLineW
        iLen = IIf(lLenShuiPing > 0, iLen, 0 - iLen)
        iLen = IIf(Height > 0, iLen, 0 - iLen)
        ' Only one extension line, at x, is drawn for the horizontal part.
        Graphic.DrawLine(pLinePen, x, y, x, y + Height + iLen)
        iLen = IIf(lLenShuiPing > 0, iLen, 0 - iLen)
        iLen = IIf(Height > 0, iLen, 0 - iLen)
        ' Starts one inset left of x whatever the signs are.
        Graphic.DrawLine(pLinePen, x - lDrawSteelDis, y + Height, x + lLenShuiPing, y + Height)
        ' Only one tick is drawn, at x.
        Graphic.DrawLine(pLinePen, x - iLen, y + Height + iLen, x + iLen, y + Height - iLen)
        Graphic.DrawString(sTxt, pFont, pBrush, x + iLen, y + Height + iLen)
        CLsPos.X = x + iLen
        CLsPos.Y = y + Height + iLen
        CLsPos.Deep = (FontSize * sTxt.Length)

        ' From here on, Height is the offset of the vertical dimension, twice the original; its
        ' sign still picks the side.
        Height = 2 * Height
        iLen = IIf(Height > 0, iLen, 0 - iLen)
        ' Extension line of the vertical part, at y + lHeightShuZhi, running from x to one inset
        ' past the offset line.
        Graphic.DrawLine(pLinePen, x, y + lHeightShuZhi, x - Height - iLen, y + lHeightShuZhi)
        iLen = IIf(Height > 0, iLen, 0 - iLen)
        ' Example from DrawSpanPic with inset 7: Height −28 doubles to −56, so the line is drawn
        ' at x + 56. It runs from 28 above y down to one inset past y + lHeightShuZhi.
        Graphic.DrawLine(pLinePen, x - Height, y - CInt(Math.Abs(Height) / 2), x - Height, y + lHeightShuZhi + iLen)
        Graphic.DrawLine(pLinePen, x - Height - iLen, y + lHeightShuZhi + iLen, x - Height + iLen, y + lHeightShuZhi - iLen)
        ' Returns the horizontal text position computed before Height was doubled.
        Return CLsPos
    End Function
#Region "计算钢筋"
    ''' <summary>
    ''' Rebuilds only the three vertical tables; the horizontal tables keep their previous contents.
    ''' </summary>
    Public Sub CountWallSpanSteelType()
        ' The three builders each clear and refill their own table and do not read each other's
        ' tables, so their order does not change the result.
        CountLengthwaysTopType()     '中竖筋
        CountLengthwaysDownType()    '中竖筋
        CountLengthwaysType()
    End Sub

    ''' <summary>
    ''' Rebuilds all six tables. arrLevelData holds the horizontal bar rows. Each row's sSteelName
    ''' ends in =0, =1 or =2, which picks the main, left or right table.
    ''' </summary>
    Public Sub CountWallSpanSteelType(ByRef arrLevelData As ArrayList)
        ' The horizontal builders come last and need arrLevelData; the vertical ones read only
        ' fields.
        CountLengthwaysTopType()     '中竖筋
        CountLengthwaysDownType()    '中竖筋
        CountLengthwaysType()
        CountLevelType(arrLevelData)  '水平筋
        CountLevelLType(arrLevelData)  '水平筋
        CountLevelRType(arrLevelData)  '水平筋
    End Sub
    ''' <summary>
    ''' Adds one main horizontal entry per range in sShuiPingFanWei, for each clsSteelData of every
    ''' row named ...=0 that has a positive spacing. Ranges are separated by ';' and read with Val,
    ''' so non-numeric or non-positive ranges are skipped. Example: "2600;400" with one =0 row
    ''' holding two bar specs gives four entries, keys 1 to 4.
    ''' </summary>
    Public Sub CountLevelType(ByRef arrLevelData As ArrayList)
        Dim clsSteel As cls_SteelType
        Dim ClsLevelData As CompEditControl.clsSteelExpData
        Dim clsSteelData As CompEditControl.clsSteelData
        Dim i, Index As Integer
        Index = 1
        clsSteel = New cls_SteelType
        ' Split always yields at least one item, so an empty string gives one '' that Val reads as
        ' 0, and that item is skipped.
        Dim ArrShuiPingFanWei() As String = sShuiPingFanWei.Split(";")
        Dim ArrLen As Integer
        Dim iPos As Integer
        Dim stemp As Long
        Dim j As Integer
        Try
            ' Cleared before the empty-list check, so an empty list empties the table.
            clsLevelSteel.Clear()
            If arrLevelData.Count <= 0 Then
                Exit Sub
            End If
            ' Ranges are the outer loop and rows the inner one. With two ranges, each qualifying
            ' row's specs appear once per range, and the keys continue from the first range.
            For j = 1 To ArrShuiPingFanWei.GetLength(0)
                ' Val reads only the leading number, so '2600mm' counts as 2600 and 'abc' as 0.
                stemp = Val(ArrShuiPingFanWei(j - 1))
                If stemp > 0 Then
                    For i = 0 To arrLevelData.Count - 1
                        ' Reset for every row, so a row without '=' cannot keep the previous row's
                        ' suffix.
                        ArrLen = -1
                        ClsLevelData = arrLevelData(i)
                        iPos = ClsLevelData.sSteelName.IndexOf("=")
                        ' A row without '=' after its first character keeps -1 and is skipped. A
                        ' non-numeric suffix makes CInt throw, which ends the method with whatever
                        ' entries were already added.
                        If iPos > 0 Then
                            ArrLen = CInt(ClsLevelData.sSteelName.Substring(iPos + 1))
                        End If
                        ' Rows ending in =1 or =2 are left to CountLevelLType and CountLevelRType.
                        ' A spacing of 0 skips the row, which also keeps a zero spacing away from
                        ' CountGJNum.
                        If ClsLevelData.iSteelJ > 0 And ArrLen = 0 Then
                            '添加水平筋
                            For Each clsSteelData In ClsLevelData.arrSteelData
                                ' iHookNum carries the bars per position; CountLevelSteel
                                ' multiplies it by the count along lngBound.
                                clsSteel.iBoundType = 3
                                clsSteel.iHookNum = clsSteelData.iSteelNum
                                clsSteel.iGrade = clsSteelData.iSteelGrade
                                clsSteel.sngDiameter = clsSteelData.sngSteelDia
                                clsSteel.sSteelName = "水平筋"
                                clsSteel.iSteelType = 1
                                clsSteel.iSteelDis = ClsLevelData.iSteelJ
                                ' The range length itself is the bound. No board, hidden beam or
                                ' opening is deducted here.
                                clsSteel.lngBound = stemp
                                ' The nine shape lengths pass through unchanged to
                                ' CountLevelSteel.
                                clsSteel.lLs.Item("L1") = clsSteelData.lngL1
                                clsSteel.lLs.Item("L2") = clsSteelData.lngL2
                                clsSteel.lLs.Item("L3") = clsSteelData.lngL3
                                clsSteel.lLs.Item("L4") = clsSteelData.lngL4
                                clsSteel.lLs.Item("L5") = clsSteelData.lngL5
                                clsSteel.lLs.Item("L6") = clsSteelData.lngL6
                                clsSteel.lLs.Item("L7") = clsSteelData.lngL7
                                clsSteel.lLs.Item("L8") = clsSteelData.lngL8
                                clsSteel.lLs.Item("L9") = clsSteelData.lngL9
                                clsSteel.sSteelCode = clsSteelData.sSteelCode
                                clsSteel.iNo = Index
                                ' Keys are a running index from 1 after the Clear above, so Add
                                ' never meets a duplicate key.
                                clsLevelSteel.Add(Index, clsSteel)
                                ' A new object is needed after each Add. The table keeps the
                                ' reference, so reusing the object would change the entry already
                                ' stored.
                                clsSteel = Nothing
                                clsSteel = New cls_SteelType
                                Index += 1
                            Next
                        End If
                    Next
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Horizontal bars beside an opening, taken from rows named ...=1. The bound is the opening
    ''' height less one spacing; a row whose spacing is not below that height adds nothing. Example:
    ''' height 900 at spacing 200 gives bound 700, counted as 4 bars per position in every mode
    ''' except mode 2, which gives 3.
    ''' </summary>
    Public Sub CountLevelLType(ByRef arrLevelData As ArrayList)
        Dim clsSteel As cls_SteelType
        Dim ClsLevelData As CompEditControl.clsSteelExpData
        Dim clsSteelData As CompEditControl.clsSteelData
        Dim i, Index As Integer
        Index = 1
        clsSteel = New cls_SteelType
        Dim ArrLen As Integer
        Dim iPos As Integer
        Dim stemp As Long
        Try
            ' Cleared first, so an empty list or a missing opening leaves the table empty.
            clsLevelSteelL.Clear()
            If arrLevelData.Count <= 0 Then
                Exit Sub
            End If

            ' With no opening the height is 0 and the table stays empty.
            stemp = GetLevelHollowLBound()
            If stemp = 0 Then Exit Sub

            For i = 0 To arrLevelData.Count - 1
                ArrLen = -1
                ClsLevelData = arrLevelData(i)
                iPos = ClsLevelData.sSteelName.IndexOf("=")
                If iPos > 0 Then
                    ' As in CountLevelType, a non-numeric suffix throws and ends the method,
                    ' keeping what was already added.
                    ArrLen = CInt(ClsLevelData.sSteelName.Substring(iPos + 1))
                End If
                ' The height must exceed the spacing. Example: height 900 at spacing 1000 leaves
                ' −100, so the row is skipped.
                If ClsLevelData.iSteelJ > 0 And ArrLen = 1 And (stemp - ClsLevelData.iSteelJ) > 0 Then
                    '添加水平筋
                    For Each clsSteelData In ClsLevelData.arrSteelData
                        ' CountLevelSteel does not read iBoundType; here it only labels the entry
                        ' as lying left of the opening.
                        clsSteel.iBoundType = 4
                        clsSteel.iHookNum = clsSteelData.iSteelNum
                        clsSteel.iGrade = clsSteelData.iSteelGrade
                        clsSteel.sngDiameter = clsSteelData.sngSteelDia
                        clsSteel.sSteelName = "水平筋"
                        clsSteel.iSteelType = 1
                        clsSteel.iSteelDis = ClsLevelData.iSteelJ
                        clsSteel.lngBound = stemp - ClsLevelData.iSteelJ
                        clsSteel.lLs.Item("L1") = clsSteelData.lngL1
                        clsSteel.lLs.Item("L2") = clsSteelData.lngL2
                        clsSteel.lLs.Item("L3") = clsSteelData.lngL3
                        clsSteel.lLs.Item("L4") = clsSteelData.lngL4
                        clsSteel.lLs.Item("L5") = clsSteelData.lngL5
                        clsSteel.lLs.Item("L6") = clsSteelData.lngL6
                        clsSteel.lLs.Item("L7") = clsSteelData.lngL7
                        clsSteel.lLs.Item("L8") = clsSteelData.lngL8
                        clsSteel.lLs.Item("L9") = clsSteelData.lngL9
                        clsSteel.sSteelCode = clsSteelData.sSteelCode
                        clsSteel.iNo = Index
                        ' Keys run from 1 after the Clear, so Add never meets a duplicate.
                        clsLevelSteelL.Add(Index, clsSteel)
                        clsSteel = Nothing
                        clsSteel = New cls_SteelType
                        Index += 1
                    Next
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Works like CountLevelLType for rows named ...=2. GetLevelHollowRBound returns the same
    ''' height as GetLevelHollowLBound.
    ''' </summary>
    Public Sub CountLevelRType(ByRef arrLevelData As ArrayList)
        Dim clsSteel As cls_SteelType
        Dim ClsLevelData As CompEditControl.clsSteelExpData
        Dim clsSteelData As CompEditControl.clsSteelData
        Dim i, Index As Integer
        Index = 1
        clsSteel = New cls_SteelType
        Dim ArrLen As Integer
        Dim iPos As Integer
        Dim stemp As Long
        Try
            ' Cleared first, with the same early exits as the left-side table.
            clsLevelSteelR.Clear()
            If arrLevelData.Count <= 0 Then
                Exit Sub
            End If

            stemp = GetLevelHollowRBound()
            If stemp = 0 Then Exit Sub

            For i = 0 To arrLevelData.Count - 1
                ArrLen = -1
                ClsLevelData = arrLevelData(i)
                iPos = ClsLevelData.sSteelName.IndexOf("=")
                If iPos > 0 Then
                    ArrLen = CInt(ClsLevelData.sSteelName.Substring(iPos + 1))
                End If

                ' Same rule as the left side: a spacing not below the opening height adds nothing.
                If ClsLevelData.iSteelJ > 0 And ArrLen = 2 And (stemp - ClsLevelData.iSteelJ) > 0 Then
                    '添加水平筋
                    For Each clsSteelData In ClsLevelData.arrSteelData
                        ' Labels the entry as lying right of the opening. The count path is the
                        ' same as for the other horizontal tables.
                        clsSteel.iBoundType = 5
                        clsSteel.iHookNum = clsSteelData.iSteelNum
                        clsSteel.iGrade = clsSteelData.iSteelGrade
                        clsSteel.sngDiameter = clsSteelData.sngSteelDia
                        clsSteel.sSteelName = "水平筋"
                        clsSteel.iSteelType = 1
                        clsSteel.iSteelDis = ClsLevelData.iSteelJ
                        clsSteel.lngBound = stemp - ClsLevelData.iSteelJ
                        clsSteel.lLs.Item("L1") = clsSteelData.lngL1
                        clsSteel.lLs.Item("L2") = clsSteelData.lngL2
                        clsSteel.lLs.Item("L3") = clsSteelData.lngL3
                        clsSteel.lLs.Item("L4") = clsSteelData.lngL4
                        clsSteel.lLs.Item("L5") = clsSteelData.lngL5
                        clsSteel.lLs.Item("L6") = clsSteelData.lngL6
                        clsSteel.lLs.Item("L7") = clsSteelData.lngL7
                        clsSteel.lLs.Item("L8") = clsSteelData.lngL8
                        clsSteel.lLs.Item("L9") = clsSteelData.lngL9
                        clsSteel.sSteelCode = clsSteelData.sSteelCode
                        clsSteel.iNo = Index
                        clsLevelSteelR.Add(Index, clsSteel)
                        clsSteel = Nothing
                        clsSteel = New cls_SteelType
                        Index += 1
                    Next
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Turns every table into clsWallSteel entries in this order: horizontal main, left and right;
    ''' vertical main, top and bottom; then ties, then footing bars. This method does not clear
    ''' clsWallSteel, so each call appends again. An exception that reaches this level skips all the
    ''' remaining steps.
    ''' </summary>
    Public Function CountWallSpanSteel(ByRef arrSteelExpData As ArrayList)
        Dim clsSteelType As cls_SteelType
        Dim key
        Try
            ' Hashtable enumeration order need not follow the keys 1, 2, 3, so the records from
            ' one table may be appended in any order.
            For Each key In clsLevelSteel.Keys
                clsSteelType = clsLevelSteel.Item(key)
                CountLevelSteel(clsSteelType)
            Next
            For Each key In clsLevelSteelL.Keys
                clsSteelType = clsLevelSteelL.Item(key)
                CountLevelSteel(clsSteelType)
            Next

            For Each key In clsLevelSteelR.Keys
                clsSteelType = clsLevelSteelR.Item(key)
                CountLevelSteel(clsSteelType)
            Next
            ' CType only re-types the stored object. An item of another type would throw and skip
            ' every remaining step.
            For Each key In clsLengwaysSteel.Keys
                clsSteelType = CType(clsLengwaysSteel.Item(key), cls_SteelType)
                CountLengthwaysSteel(clsSteelType)
            Next
            For Each key In clsLengwaysSteelT.Keys
                clsSteelType = CType(clsLengwaysSteelT.Item(key), cls_SteelType)
                CountLengthwaysSteel(clsSteelType)
            Next

            For Each key In clsLengwaysSteelD.Keys
                clsSteelType = CType(clsLengwaysSteelD.Item(key), cls_SteelType)
                CountLengthwaysSteel(clsSteelType)
            Next

            ' Ties and footing bars are computed from fields each time, not from the tables, so
            ' rebuilding the tables does not change them.
            CountLaSteelType()
            CountBaseSteel(arrSteelExpData)

        Catch ex As Exception
        End Try
    End Function
    '计算基础钢筋
    Private Sub CountBaseSteel(ByRef arrSteelExpData As ArrayList)
        ' Footing bars exist only for bottom type 5, and only the vertical footing bars are added
        ' here.
        If Me.iDownNodeType <> 5 Then Exit Sub
        CountBaseLengwaysSteelType()
    End Sub
    Private Sub CountBaseLevelSteel(ByRef arrLevelData As ArrayList)
        Dim clsSteel As CompEditControl.clsSteelExpData
        Dim clsWlSteel As cls_Steel
        Dim clsSteelType As cls_SteelType
        Dim clsSteelData As CompEditControl.clsSteelData
        Dim i, Index As Integer
        Index = 1
        clsSteelType = New cls_SteelType
        clsWlSteel = New cls_Steel
        Dim ArrLen As Integer
        Dim iPos As Integer
        Try
            If Not blnCountBaseSteel Then Exit Sub
            If sLevelSteel.Length <= 0 Then Exit Sub
            For i = 0 To arrLevelData.Count - 1
                ArrLen = -1
                clsSteel = arrLevelData(i)
                iPos = clsSteel.sSteelName.IndexOf("=")
                If iPos > 0 Then
                    ArrLen = CInt(clsSteel.sSteelName.Substring(iPos + 1))
                End If

                If clsSteel.iSteelJ > 0 And ArrLen = 0 Then
                    '添加基础水平筋
                    For Each clsSteelData In clsSteel.arrSteelData
                        clsWlSteel.iGrade = clsSteelData.iSteelGrade
                        clsWlSteel.iNum = clsSteelData.iSteelNum * ((lDownBoardH - iBaoHuCengDeep) / (clsSteel.iSteelJ) + 2)
                        clsWlSteel.sngDiameter = clsSteelData.sngSteelDia
                        clsWlSteel.sSteelName = "基础水平筋"
                        clsWlSteel.iSteelType = 1
                        clsWlSteel.lLs.Item("L1") = clsSteelData.lngL1
                        clsWlSteel.lLs.Item("L2") = clsSteelData.lngL2
                        clsWlSteel.lLs.Item("L3") = clsSteelData.lngL3
                        clsWlSteel.lLs.Item("L4") = clsSteelData.lngL4
                        clsWlSteel.lLs.Item("L5") = clsSteelData.lngL5
                        clsWlSteel.lLs.Item("L6") = clsSteelData.lngL6
                        clsWlSteel.lLs.Item("L7") = clsSteelData.lngL7
                        clsWlSteel.lLs.Item("L8") = clsSteelData.lngL8
                        clsWlSteel.lLs.Item("L9") = clsSteelData.lngL9
                        clsWlSteel.sSteelCode = clsSteelData.sSteelCode
                        clsWallSteel.Add(clsWlSteel)
                        clsWlSteel = Nothing
                        Index += 1
                    Next
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Vertical bars rising from the footing, spread over the full wall width lSpanW. L1 is footing
    ''' depth less cover, plus the down lap distance and the lap length. L2 is the anchor inside the
    ''' footing, from DownBaseAnchorLen. Example: depth 400, cover 40, lap distance 150 and lap
    ''' length 840 give L1 1350.
    ''' </summary>
    Private Sub CountBaseLengwaysSteelType()
        ' No Try here. An exception reaches CountWallSpanSteel's handler after the ties have been
        ' added; since this is the last step, nothing else is skipped.
        Dim clsWlSteel As cls_Steel
        Dim clsSteelType As cls_SteelType
        Dim TempDaoJiao, iGrade, iDis As Integer
        Dim iDia As Single, iNum, iMaxNum As Integer
        Dim sTemp As String
        Dim arrData As New ArrayList
        iDia = 0
        iGrade = 0
        iDis = 0
        Dim i As Integer
        sTemp = ""
        clsSteelType = New cls_SteelType
        i = 1
        clsWlSteel = New cls_Steel
        ' Nothing is added unless blnCountBaseSteel is set and a vertical bar spec exists.
        If Not blnCountBaseSteel Then Exit Sub
        If Me.sLengthwaysSteel.Length <= 0 Then Exit Sub
        ' A spec that GetSteelTypeNum cannot split adds nothing.
        If GetSteelTypeNum(sLengthwaysSteel, arrData) = False Then Exit Sub
        For Each sTemp In arrData
            ' A fresh record per item, because clsWallSteel keeps the reference of each record
            ' added.
            clsWlSteel = New cls_Steel

            ' Items that fail GetSteelGsDjZjDis are skipped one by one; the other items still add
            ' records.
            If GetSteelGsDjZjDis(sTemp, TempDaoJiao, iGrade, iDia, iDis) Then
                '第一钉长 0001~0020 25*D
                '中间钉长  1001~1020  25*D+600
                '最后钉长  1021~1040   25*D+1250
                If Me.iDaJieNum > 1 Then '两个区
                    clsWlSteel.iGrade = iGrade
                    ' Spread over the full lSpanW at double spacing. Example: 4000 at 200 gives 20
                    ' per group in mode 0.
                    clsWlSteel.iNum = CountGJNum(lSpanW, iDis * 2)
                    clsWlSteel.sngDiameter = iDia
                    clsWlSteel.sSteelName = "基础竖直筋"
                    clsWlSteel.iSteelType = 1
                    clsWlSteel.lLs.Item("L1") = lDownBoardH - iBaoHuCengDeep + GetDaJieLen(sDownDaJieDis, iGrade, iDia) + _
                                                GetDaJieLen(Me.sDownDaJieLen, iGrade, iDia)
                    clsWlSteel.lLs.Item("L2") = GetDaJieLen(Me.DownBaseAnchorLen, iGrade, iDia)
                    clsWlSteel.sSteelCode = "1003"
                    clsWallSteel.Add(clsWlSteel)
                    clsWlSteel = Nothing
                    clsWlSteel = New cls_Steel
                    clsWlSteel.iGrade = iGrade
                    clsWlSteel.iNum = CountGJNum(lSpanW, iDis * 2)
                    clsWlSteel.sngDiameter = iDia
                    clsWlSteel.sSteelName = "基础竖直筋"
                    clsWlSteel.iSteelType = 1
                    ' The second group is longer by sDaJieJianDis, so its lap sits higher and the
                    ' two groups' laps are staggered.
                    clsWlSteel.lLs.Item("L1") = lDownBoardH - iBaoHuCengDeep + _
                                                GetDaJieLen(sDownDaJieDis, iGrade, iDia) + _
                                                GetDaJieLen(sDownDaJieLen, iGrade, iDia) + _
                                                GetDaJieLen(Me.sDaJieJianDis, iGrade, iDia)
                    clsWlSteel.lLs.Item("L2") = GetDaJieLen(Me.DownBaseAnchorLen, iGrade, iDia)
                    clsWlSteel.sSteelCode = "1003"
                    clsWallSteel.Add(clsWlSteel)
                    clsWlSteel = Nothing
                Else
                    clsWlSteel.iGrade = iGrade
                    ' Example: 4000 at 100 gives 40 in mode 0 and 41 in the last mode, because it
                    ' fits exactly.
                    clsWlSteel.iNum = CountGJNum(lSpanW, iDis)
                    clsWlSteel.sngDiameter = iDia
                    clsWlSteel.sSteelName = "基础竖直筋"
                    clsWlSteel.iSteelType = 1
                    clsWlSteel.lLs.Item("L1") = lDownBoardH - iBaoHuCengDeep + GetDaJieLen(sDownDaJieDis, iGrade, iDia) + _
                                                GetDaJieLen(sDownDaJieLen, iGrade, iDia)
                    clsWlSteel.lLs.Item("L2") = GetDaJieLen(Me.DownBaseAnchorLen, iGrade, iDia)
                    clsWlSteel.sSteelCode = "1003"
                    clsWallSteel.Add(clsWlSteel)
                    clsWlSteel = Nothing
                End If
            End If
        Next

    End Sub
    Private Sub CountBaseLaSteel()
        Dim tempHollow As cls_Hollow
        Dim clsWlSteel As cls_Steel
        Dim TempDaoJiao, iGrade, itempDis As Integer
        Dim iDia As Single, itempNum, iNum, iMaxNum As Integer
        Dim ilong, iwidth As Long
        iDia = 0
        itempDis = 0
        tempHollow = New cls_Hollow
        clsWlSteel = New cls_Steel
        Try
            If Not blnCountBaseSteel Then Exit Sub
            If sLaSteel.Length <= 0 Or iLevelDis <= 0 Or iLengthwayDis <= 0 Then Exit Sub
            If GetSteelGsDjZj(sLaSteel, TempDaoJiao, iGrade, iDia) = True Then
                ilong = lDownBoardH - iBaoHuCengDeep
                iwidth = lSpanW - 2 * iBaoHuCengDeep
                iMaxNum = CountGJNum(iwidth, iLevelDis)
                itempNum = CountGJNum(ilong, iLengthwayDis)

                iNum = itempNum * iMaxNum
                clsWlSteel.iGrade = iGrade
                clsWlSteel.iNum = iNum
                clsWlSteel.sngDiameter = iDia
                clsWlSteel.sSteelName = "基础拉筋"
                clsWlSteel.iSteelType = 2
                clsWlSteel.lLs.Item("L1") = lSpanH - 2 * iBaoHuCengDeep
                clsWlSteel.sSteelCode = "0003"
                clsWallSteel.Add(clsWlSteel)
                clsWlSteel = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Ties over the wall face: rows along the height at iLengthwayDis times columns along the
    ''' width at iLevelDis. Only opening key 1 is considered. Example without an opening: height
    ''' 3000 with a 400 top board not counted, width 4000, both spacings 600, mode 0. That gives
    ''' 2600 / 600 = 4 rows and 4000 / 600 = 7 columns, so 28 ties.
    ''' </summary>
    Private Sub CountLaSteelType()
        Dim tempHollow As cls_Hollow
        Dim clsWlSteel As cls_Steel
        Dim TempDaoJiao, iGrade, itempDis As Integer
        Dim iDia As Single, itempNum, iNum, iMaxNum As Integer
        Dim ilong, iwidth As Long
        iDia = 0
        itempDis = 0
        tempHollow = New cls_Hollow
        clsWlSteel = New cls_Steel
        Dim blnY As Boolean
        Try
            ' An empty tie spec, or a non-positive spacing in either direction, means no ties are
            ' added.
            If sLaSteel.Length <= 0 Or iLevelDis <= 0 Or iLengthwayDis <= 0 Then Exit Sub
            ' A spec that GetSteelGsDjZj cannot parse adds no ties.
            If GetSteelGsDjZj(sLaSteel, TempDaoJiao, iGrade, iDia) = True Then
                ' The hidden beam always comes off the full height here, before any opening split.
                ilong = lSpanLen - iHideBeamH
                If Me.blnCountBoardLevelSteel = False Then ilong -= TopBoardH
                ' iHideColumW comes off the width once, before the opening width is taken off.
                iwidth = lSpanW - iHideColumW
                If clsHollow.Contains(1) = True Then
                    tempHollow = CType(clsHollow.Item(1), cls_Hollow)
                End If
                ' With an opening, the full height is counted over the width beside it. The bands
                ' below and above the opening are then added over the opening's width.
                If tempHollow.lngHeigth > 0 And tempHollow.lngWidth > 0 Then
                    ' Example: width 4000 less an opening of 1000 leaves 3000, which at 600 is 5
                    ' columns. With the 2600 height giving 4 rows, that is 20 ties beside the
                    ' opening.
                    iwidth = iwidth - tempHollow.lngWidth
                    iMaxNum = CountGJNum(iwidth, iLevelDis)
                    itempNum = CountGJNum(ilong, iLengthwayDis)
                    iNum = itempNum * iMaxNum
                    blnY = False
                    ' The band below the opening counts only when blnCountHollowDSteel is set.
                    If tempHollow.lngY > 0 And blnCountHollowDSteel Then
                        ' The band below uses the opening's width for its columns.
                        iMaxNum = CountGJNum(tempHollow.lngWidth, iLevelDis)
                        If tempHollow.lngY > iHideBeamH Then
                            itempNum = CountGJNum(tempHollow.lngY, iLengthwayDis)
                        Else
                            itempNum = CountGJNum((tempHollow.lngY - iHideBeamH), iLengthwayDis)
                            ' blnY records that the hidden beam was already taken off here, so the
                            ' band above does not take it off a second time.
                            blnY = True
                        End If
                        ' The band below adds its rows times columns to the running total.
                        iNum = iNum + itempNum * iMaxNum
                    End If

                    ' Band above the opening: storey height less sill and opening height, less the
                    ' top board unless it counts, less the hidden beam once.
                    ilong = lSpanLen - (tempHollow.lngHeigth + tempHollow.lngY)
                    If Me.blnCountBoardLevelSteel = False Then ilong -= TopBoardH
                    ' The hidden beam comes off only when the band is taller than it.
                    If ilong > iHideBeamH And Not blnY Then ilong = ilong - iHideBeamH
                    iMaxNum = CountGJNum(tempHollow.lngWidth, iLevelDis)
                    ' Example: storey 3000, sill 900, opening 1200 and a 400 board not counted
                    ' leave 500 above. At 600 that is 1 row over 2 columns (1000 / 600), adding 2.
                    itempNum = CountGJNum(ilong, iLengthwayDis)
                    iNum = iNum + itempNum * iMaxNum
                Else
                    iMaxNum = CountGJNum(iwidth, iLevelDis)
                    itempNum = CountGJNum(ilong, iLengthwayDis)
                    iNum = itempNum * iMaxNum
                End If
                ' One record carries the whole count, whatever mix of bands produced it.
                clsWlSteel.iGrade = iGrade
                clsWlSteel.iNum = iNum
                clsWlSteel.sngDiameter = iDia
                clsWlSteel.sSteelName = "拉筋"
                clsWlSteel.iSteelType = 2
                ' Each tie is the wall thickness less cover on both faces; e.g. 500 less 2 × 40
                ' gives 420.
                clsWlSteel.lLs.Item("L1") = lSpanH - 2 * iBaoHuCengDeep
                clsWlSteel.sSteelCode = "0003"
                clsWallSteel.Add(clsWlSteel)
                clsWlSteel = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Vertical bars over an opening (iBoundType 1). They are spread across the opening width less
    ''' one spacing, and their heights are measured above the opening. Opening key 1 takes
    ''' precedence over key 2.
    ''' </summary>
    Private Sub CountLengthwaysTopType()
        Dim clsSteelType As cls_SteelType
        Dim TempDaoJiao, iGrade, iDis As Integer
        Dim iDia As Single, iNum, iMaxNum As Integer
        iDia = 0
        iGrade = 0
        iDis = 0
        Dim i As Integer
        Dim sTemp As String
        Dim arrData As New ArrayList
        sTemp = ""
        clsSteelType = New cls_SteelType
        i = 1
        ' Cleared first, so a storey that loses its opening loses these entries on the next
        ' rebuild.
        clsLengwaysSteelT.Clear()
        If GetSteelTypeNum(sLengthwaysSteel, arrData) = False Then Exit Sub
        For Each sTemp In arrData
            Dim lLen, lTopLen As Long
            ' An item that fails to parse is skipped, and the loop moves on.
            If GetSteelGsDjZjDis(sTemp, TempDaoJiao, iGrade, iDia, iDis) Then
                ' lTopLen is set to storey height less sill and opening height. Example: 3000 less
                ' 900 and 1200 gives 900; an opening 1000 wide at spacing 200 gives bound 800.
                lLen = GetLengthwaysBoundTop(lTopLen) - iDis
                ' iBoundType 1 only labels the entries; CountLengthwaysSteel counts them like any
                ' other vertical entry.
                clsSteelType.iBoundType = 1
                '第一钉长 0001~0020 lSpanHeigth-BaoHuCengDeep+	 250*D+600
                '中间钉长	 1001~1020	 lSpanHeigth-BaoHuCengDeep+250*D+600+1250
                '最后钉长	 1021~1040	 lSpanHeigth-BaoHuCengDeep+250*D+600+2500 
                If lLen <= 0 Then Exit Sub
                ' Each top type has its own If. Because the type holds one value, at most one
                ' block runs per item.
                If iTopNodeType = 1 Then
                    ' Two lap groups at double spacing; the second adds sDaJieJianDis so the laps
                    ' are staggered.
                    If iDaJieNum > 1 Then '两个搭接区
                        ' Type 1 uses TempDaoJiao bars per position directly.
                        clsSteelType.iHookNum = TempDaoJiao
                        clsSteelType.iGrade = iGrade
                        clsSteelType.sngDiameter = iDia
                        clsSteelType.sSteelName = "竖直筋"
                        clsSteelType.iSteelType = 1
                        clsSteelType.iSteelDis = iDis * 2
                        clsSteelType.lngBound = lLen
                        ' Example: 900 above the opening + 150 + 840 − 40 cover gives 1850.
                        clsSteelType.lLs.Item("L1") = lTopLen + _
                                                  GetDaJieLen(sTopDaJieDis, iGrade, iDia) + _
                                                  GetDaJieLen(sTopDaJieLen, iGrade, iDia) - iBaoHuCengDeep
                        ' L2 comes from the shared sComHollowWZ expression, evaluated for this
                        ' bar's grade and diameter.
                        clsSteelType.lLs.Item("L2") = GetDaJieLen(sComHollowWZ, iGrade, iDia)
                        clsSteelType.sSteelCode = "1003"
                        clsSteelType.iNo = i
                        clsLengwaysSteelT.Add(i, clsSteelType)
                        clsSteelType = Nothing
                        clsSteelType = New cls_SteelType
                        i += 1
                        clsSteelType.iHookNum = TempDaoJiao
                        clsSteelType.iGrade = iGrade
                        clsSteelType.sngDiameter = iDia
                        clsSteelType.sSteelName = "竖直筋"
                        clsSteelType.iSteelType = 1
                        clsSteelType.iSteelDis = iDis * 2
                        clsSteelType.lngBound = lLen
                        ' Same as the first group plus sDaJieJianDis. Example: if it evaluates to
                        ' 500, 1850 becomes 2350.
                        clsSteelType.lLs.Item("L1") = lTopLen + _
                                                  GetDaJieLen(sTopDaJieDis, iGrade, iDia) + _
                                                  GetDaJieLen(sTopDaJieLen, iGrade, iDia) + _
                                                  GetDaJieLen(sDaJieJianDis, iGrade, iDia) - iBaoHuCengDeep
                        clsSteelType.lLs.Item("L2") = GetDaJieLen(sComHollowWZ, iGrade, iDia)
                        clsSteelType.sSteelCode = "1003"
                        clsSteelType.iNo = i
                        clsLengwaysSteelT.Add(i, clsSteelType)
                        clsSteelType = Nothing
                        clsSteelType = New cls_SteelType
                        i += 1
                    Else
                        clsSteelType.iHookNum = TempDaoJiao
                        clsSteelType.iGrade = iGrade
                        clsSteelType.sngDiameter = iDia
                        clsSteelType.sSteelName = "竖直筋"
                        clsSteelType.iSteelType = 1
                        clsSteelType.iSteelDis = iDis
                        clsSteelType.lngBound = lLen
                        clsSteelType.lLs.Item("L1") = lTopLen + _
                                                  GetDaJieLen(sTopDaJieDis, iGrade, iDia) + _
                                                  GetDaJieLen(sTopDaJieLen, iGrade, iDia) - iBaoHuCengDeep
                        clsSteelType.lLs.Item("L2") = GetDaJieLen(sComHollowWZ, iGrade, iDia)
                        clsSteelType.sSteelCode = "1003"
                        clsSteelType.iNo = i
                        clsLengwaysSteelT.Add(i, clsSteelType)
                        clsSteelType = Nothing
                        clsSteelType = New cls_SteelType
                        i += 1
                    End If
                End If
                If iTopNodeType = 2 Then
                    ' Each hooked or lapped entry takes CountGJNum(TempDaoJiao, 2) bars per
                    ' position, e.g. 2 gives 1.
                    clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                    clsSteelType.iGrade = iGrade
                    clsSteelType.sngDiameter = iDia
                    clsSteelType.sSteelName = "竖直筋"
                    clsSteelType.iSteelType = 1
                    clsSteelType.iSteelDis = iDis
                    clsSteelType.lngBound = lLen
                    ' Hooked bar: L1 is the height above the opening less cover at both ends, and
                    ' L2 comes from sTopInsertWanGouLne.
                    clsSteelType.lLs.Item("L1") = lTopLen - (2 * iBaoHuCengDeep)
                    ' The hooked leg comes from sTopInsertWanGouLne, and the opening-side leg
                    ' moves to L3.
                    clsSteelType.lLs.Item("L2") = GetDaJieLen(sTopInsertWanGouLne, iGrade, iDia)
                    clsSteelType.lLs.Item("L3") = GetDaJieLen(sComHollowWZ, iGrade, iDia)
                    clsSteelType.sSteelCode = "2003"
                    clsSteelType.iNo = i
                    clsLengwaysSteelT.Add(i, clsSteelType)
                    clsSteelType = Nothing
                    clsSteelType = New cls_SteelType
                    i += 1
                    ' Type 2 adds lapped entries after the hooked one: two at double spacing, or
                    ' one at single spacing.
                    If iDaJieNum > 1 Then
                        clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                        clsSteelType.iGrade = iGrade
                        clsSteelType.sngDiameter = iDia
                        clsSteelType.sSteelName = "竖直筋"
                        clsSteelType.iSteelType = 1
                        clsSteelType.iSteelDis = iDis * 2
                        clsSteelType.lngBound = lLen
                        clsSteelType.lLs.Item("L1") = lTopLen + _
                                                 GetDaJieLen(sTopDaJieDis, iGrade, iDia) + _
                                                  GetDaJieLen(sTopDaJieLen, iGrade, iDia) - iBaoHuCengDeep
                        clsSteelType.lLs.Item("L2") = GetDaJieLen(sComHollowWZ, iGrade, iDia)
                        clsSteelType.sSteelCode = "1003"
                        clsSteelType.iNo = i
                        clsLengwaysSteelT.Add(i, clsSteelType)
                        clsSteelType = Nothing
                        clsSteelType = New cls_SteelType
                        i += 1
                        clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                        clsSteelType.iGrade = iGrade
                        clsSteelType.sngDiameter = iDia
                        clsSteelType.sSteelName = "竖直筋"
                        clsSteelType.iSteelType = 1
                        clsSteelType.iSteelDis = iDis * 2
                        clsSteelType.lngBound = lLen
                        clsSteelType.lLs.Item("L1") = lTopLen + _
                                                  GetDaJieLen(sTopDaJieDis, iGrade, iDia) + _
                                                  GetDaJieLen(sTopDaJieLen, iGrade, iDia) + _
                                                  GetDaJieLen(sDaJieJianDis, iGrade, iDia) - iBaoHuCengDeep
                        clsSteelType.lLs.Item("L2") = GetDaJieLen(sComHollowWZ, iGrade, iDia)
                        clsSteelType.sSteelCode = "1003"
                        clsSteelType.iNo = i
                        clsLengwaysSteelT.Add(i, clsSteelType)
                        clsSteelType = Nothing
                        clsSteelType = New cls_SteelType
                        i += 1
                    Else
                        clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                        clsSteelType.iGrade = iGrade
                        clsSteelType.sngDiameter = iDia
                        clsSteelType.sSteelName = "竖直筋"
                        clsSteelType.iSteelType = 1
                        clsSteelType.iSteelDis = iDis
                        clsSteelType.lngBound = lLen
                        clsSteelType.lLs.Item("L1") = lTopLen + _
                                                  GetDaJieLen(sTopDaJieDis, iGrade, iDia) + _
                                                  GetDaJieLen(sTopDaJieLen, iGrade, iDia) - iBaoHuCengDeep

                        clsSteelType.lLs.Item("L2") = GetDaJieLen(sComHollowWZ, iGrade, iDia)
                        clsSteelType.sSteelCode = "1003"
                        clsSteelType.iNo = i
                        clsLengwaysSteelT.Add(i, clsSteelType)
                        clsSteelType = Nothing
                        clsSteelType = New cls_SteelType
                        i += 1
                    End If
                End If
                ' Type 3 adds only a hooked entry, with TempDaoJiao bars per position and no
                ' lapped entries.
                If iTopNodeType = 3 Then
                    clsSteelType.iHookNum = TempDaoJiao
                    clsSteelType.iGrade = iGrade
                    clsSteelType.sngDiameter = iDia
                    clsSteelType.sSteelName = "竖直筋"
                    clsSteelType.iSteelType = 1
                    clsSteelType.iSteelDis = iDis
                    clsSteelType.lngBound = lLen
                    ' Example: 900 above the opening less 2 × 40 cover gives 820.
                    clsSteelType.lLs.Item("L1") = lTopLen - (2 * iBaoHuCengDeep)
                    clsSteelType.lLs.Item("L2") = GetDaJieLen(sTopInsertWanGouLne, iGrade, iDia)
                    clsSteelType.lLs.Item("L3") = GetDaJieLen(sComHollowWZ, iGrade, iDia)
                    clsSteelType.sSteelCode = "2003"
                    clsSteelType.iNo = i
                    clsLengwaysSteelT.Add(i, clsSteelType)
                    clsSteelType = Nothing
                    clsSteelType = New cls_SteelType
                    i += 1
                End If

                ' Types 4 and 6 add one anchored entry per item, with TempDaoJiao bars per
                ' position.
                If iTopNodeType = 4 Or iTopNodeType = 6 Then
                    clsSteelType.iHookNum = TempDaoJiao
                    clsSteelType.iGrade = iGrade
                    clsSteelType.sngDiameter = iDia
                    clsSteelType.sSteelName = "竖直筋"
                    clsSteelType.iSteelType = 1
                    clsSteelType.iSteelDis = iDis
                    clsSteelType.lngBound = lLen
                    clsSteelType.lLs.Item("L1") = lTopLen - (2 * iBaoHuCengDeep)
                    Dim ilen As Long
                    Dim iTopNodeAnchorLen As Long
                    ilen = GetDaJieLen("15*D", iGrade, iDia)
                    iTopNodeAnchorLen = GetDaJieLen(sTopNodeAnchorLen, iGrade, iDia)
                    ' L2 is the anchor length left after the run through the board (board height
                    ' less cover), but never less than 15 × D. Example with D 20, anchor 700,
                    ' board 400 and cover 40: 700 − 360 = 340, which beats 300. With a 500 board,
                    ' 240 is below 300, so 300 is used.
                    If iTopNodeAnchorLen - (TopBoardH - iBaoHuCengDeep) > ilen Then
                        clsSteelType.lLs.Item("L2") = iTopNodeAnchorLen - (TopBoardH - iBaoHuCengDeep)
                    Else
                        clsSteelType.lLs.Item("L2") = ilen
                    End If
                    clsSteelType.lLs.Item("L3") = GetDaJieLen(sComHollowWZ, iGrade, iDia)
                    clsSteelType.sSteelCode = "2003"
                    clsSteelType.iNo = i
                    clsLengwaysSteelT.Add(i, clsSteelType)
                    clsSteelType = Nothing
                    clsSteelType = New cls_SteelType
                    i += 1
                End If
            End If
        Next


    End Sub
    ''' <summary>
    ''' Vertical bars below an opening (iBoundType 2), built only when blnCountHollowDSteel is set.
    ''' lDownLen is the sill height lngY. The bound is the opening width less one spacing; a
    ''' non-positive bound is dropped later by CountLengthwaysSteel.
    ''' </summary>
    Private Sub CountLengthwaysDownType()
        Dim clsSteelType As cls_SteelType
        Dim TempDaoJiao, iGrade, iDis As Integer
        Dim iDia As Single, iNum, iMaxNum As Integer
        iDia = 0
        iGrade = 0
        iDis = 0
        Dim i As Integer
        Dim sTemp As String
        Dim arrData As New ArrayList
        sTemp = ""
        clsSteelType = New cls_SteelType
        i = 1
        clsLengwaysSteelD.Clear()
        If blnCountHollowDSteel = False Then Exit Sub
        ' A spec that GetSteelTypeNum cannot split adds nothing.
        If GetSteelTypeNum(sLengthwaysSteel, arrData) = False Then Exit Sub
        For Each sTemp In arrData

            If GetSteelGsDjZjDis(sTemp, TempDaoJiao, iGrade, iDia, iDis) Then
                Dim lLen As Long
                Dim lDaJieLen As Long
                Dim lDownLen As Long
                ' Lap distance plus lap length below. The sill height is compared with this sum to
                ' choose the bar shape.
                lDaJieLen = GetDaJieLen(sDownDaJieDis, iGrade, iDia) + GetDaJieLen(sDownDaJieLen, iGrade, iDia)
                lLen = GetLengthwaysBoundDown(lDownLen) - iDis
                ' Labels the entries as lying below the opening.
                clsSteelType.iBoundType = 2
                If iDownNodeType = 1 Or iDownNodeType = 5 Then
                    ' A sill taller than lap distance plus lap length gets a straight bar with L1
                    ' = sill less lap distance less cover. A lower sill gets a bent bar: wall
                    ' thickness less two covers, plus one lap length. Example with lap distance
                    ' 150, lap length 840 and cover 40: a 1200 sill gives L1 1010; a 900 sill
                    ' gives 420 plus 840.
                    If lDownLen > lDaJieLen Then
                        clsSteelType.iHookNum = TempDaoJiao
                        clsSteelType.iGrade = iGrade
                        clsSteelType.sngDiameter = iDia
                        clsSteelType.sSteelName = "竖直筋"
                        clsSteelType.iSteelType = 1
                        clsSteelType.iSteelDis = iDis
                        clsSteelType.lngBound = lLen
                        clsSteelType.lLs.Item("L1") = lDownLen - GetDaJieLen(sDownDaJieDis, iGrade, iDia) - iBaoHuCengDeep
                        clsSteelType.lLs.Item("L2") = GetDaJieLen(sComHollowWZ, iGrade, iDia)
                        clsSteelType.sSteelCode = "1003"
                        clsSteelType.iNo = i
                        clsLengwaysSteelD.Add(i, clsSteelType)
                        clsSteelType = Nothing
                        clsSteelType = New cls_SteelType
                        i += 1
                    Else
                        clsSteelType.iHookNum = TempDaoJiao
                        clsSteelType.iGrade = iGrade
                        clsSteelType.sngDiameter = iDia
                        clsSteelType.sSteelName = "竖直筋"
                        clsSteelType.iSteelType = 1
                        clsSteelType.iSteelDis = iDis
                        clsSteelType.lngBound = lLen
                        clsSteelType.lLs.Item("L1") = lSpanH - (2 * iBaoHuCengDeep)
                        ' The lap length below becomes L2 of the bent bar.
                        clsSteelType.lLs.Item("L2") = GetDaJieLen(sDownDaJieLen, iGrade, iDia)
                        clsSteelType.sSteelCode = "2001"
                        clsSteelType.iNo = i
                        clsLengwaysSteelD.Add(i, clsSteelType)
                        clsSteelType = Nothing
                        clsSteelType = New cls_SteelType
                        i += 1
                    End If
                ElseIf iDownNodeType = 3 Or iDownNodeType = 2 Then
                    clsSteelType.iHookNum = TempDaoJiao
                    clsSteelType.iGrade = iGrade
                    clsSteelType.sngDiameter = iDia
                    clsSteelType.sSteelName = "竖直筋"
                    clsSteelType.iSteelType = 1
                    clsSteelType.iSteelDis = iDis
                    clsSteelType.lngBound = lLen
                    clsSteelType.lLs.Item("L1") = lDownLen + GetDaJieLen(sDownInsertLen, iGrade, iDia) - iBaoHuCengDeep
                    clsSteelType.lLs.Item("L2") = GetDaJieLen(sComHollowWZ, iGrade, iDia)
                    clsSteelType.sSteelCode = "1003"
                    clsSteelType.iNo = i
                    clsLengwaysSteelD.Add(i, clsSteelType)
                    clsSteelType = Nothing
                    clsSteelType = New cls_SteelType
                    i += 1
                End If
            End If
        Next
    End Sub

    '消中竖筋
    Private Sub CountLengthwaysType()
        ' Main vertical bars (iBoundType 0), one set per width range in sShuZhiFanWei. Each If
        ' below handles one top/bottom pair, and the blocks are independent. Pairs outside top 1,
        ' 2, 3, 4, 6 and bottom 1, 2, 3, 5 add nothing.
        Dim clsSteelType As cls_SteelType
        Dim TempDaoJiao, iGrade, iDis As Integer
        Dim iDia As Single, iNum, iMaxNum As Integer
        iDia = 0
        iGrade = 0
        iDis = 0
        Dim i As Integer
        Dim sTemp As String
        Dim arrData As New ArrayList
        sTemp = ""
        clsSteelType = New cls_SteelType
        i = 1
        ' Same range rule as CountLevelType: an empty string yields one '' item, which Val reads
        ' as 0, so no entries are made.
        Dim ArrShuZhiFanWei() As String = sShuZhiFanWei.Split(";")
        Dim j As Integer
        Dim lngTemp As Long
        ' Cleared before the loop, so an empty range string empties the table.
        clsLengwaysSteel.Clear()
        ' One pass per positive range, and the spec is split again on each pass.
        For j = 1 To ArrShuZhiFanWei.GetLength(0)
            lngTemp = Val(ArrShuZhiFanWei(j - 1))
            If lngTemp > 0 Then
                If GetSteelTypeNum(sLengthwaysSteel, arrData) = True Then
                    For Each sTemp In arrData
                        ' Items that fail to parse are skipped; the other items still add entries.
                        If GetSteelGsDjZjDis(sTemp, TempDaoJiao, iGrade, iDia, iDis) Then
                            ' Main entries are labelled 0.
                            clsSteelType.iBoundType = 0
                            ' Top 1 over bottom 1 or 5 adds a single entry and does not read
                            ' iDaJieNum.
                            If iTopNodeType = 1 And (iDownNodeType = 1 Or iDownNodeType = 5) Then
                                clsSteelType.iHookNum = TempDaoJiao
                                clsSteelType.iGrade = iGrade
                                clsSteelType.sngDiameter = iDia
                                clsSteelType.sSteelName = "竖直筋"
                                clsSteelType.iSteelType = 1
                                clsSteelType.iSteelDis = iDis
                                clsSteelType.lngBound = lngTemp
                                ' Lapped at both ends: storey height less the lap distance below,
                                ' plus the lap distance and lap length above. Example: 3000 − 150
                                ' + 150 + 840 gives 3840.
                                clsSteelType.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, iGrade, iDia) + _
                                                                         GetDaJieLen(sTopDaJieDis, iGrade, iDia) + _
                                                                         GetDaJieLen(sTopDaJieLen, iGrade, iDia)
                                clsSteelType.sSteelCode = "0001"
                                clsSteelType.iNo = i
                                clsLengwaysSteel.Add(i, clsSteelType)
                                clsSteelType = Nothing
                                clsSteelType = New cls_SteelType
                                i += 1
                            End If

                            ' Top 1 over bottom 2: insert-based entries at double or single
                            ' spacing, then the extra lapped entry.
                            If iTopNodeType = 1 And iDownNodeType = 2 Then
                                If iDaJieNum > 1 Then
                                    ' CountGJNum(TempDaoJiao, 2) bars per position are used
                                    ' throughout this block.
                                    clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis * 2
                                    clsSteelType.lngBound = lngTemp
                                    ' Runs from the insert below through the lap above: storey
                                    ' height plus top lap distance, top lap length and
                                    ' sDownInsertLen.
                                    clsSteelType.lLs.Item("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, iGrade, iDia) + _
                                                                           GetDaJieLen(sTopDaJieLen, iGrade, iDia) + _
                                                                           GetDaJieLen(sDownInsertLen, iGrade, iDia)
                                    clsSteelType.sSteelCode = "0001"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    i += 1
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis * 2
                                    clsSteelType.lngBound = lngTemp
                                    ' Example with a 3000 storey, 150, 840 and an insert of 600:
                                    ' 4590, plus sDaJieJianDis for this second group.
                                    clsSteelType.lLs.Item("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, iGrade, iDia) + _
                                                                                  GetDaJieLen(sTopDaJieLen, iGrade, iDia) + _
                                                                                  GetDaJieLen(sDaJieJianDis, iGrade, iDia) + _
                                                                                  GetDaJieLen(sDownInsertLen, iGrade, iDia)
                                    clsSteelType.sSteelCode = "0001"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    i += 1
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                Else
                                    clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis
                                    clsSteelType.lngBound = lngTemp
                                    ' Single-group variant with the first group's length: 3000 +
                                    ' 150 + 840 + insert.
                                    clsSteelType.lLs.Item("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, iGrade, iDia) + _
                                                                               GetDaJieLen(sTopDaJieLen, iGrade, iDia) + _
                                                                               GetDaJieLen(sDownInsertLen, iGrade, iDia)
                                    clsSteelType.sSteelCode = "0001"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    i += 1
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                End If
                                ' For this pair, one more lapped entry at the single spacing is
                                ' always added after the group entries.
                                clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                clsSteelType.iGrade = iGrade
                                clsSteelType.sngDiameter = iDia
                                clsSteelType.sSteelName = "竖直筋"
                                clsSteelType.iSteelType = 1
                                clsSteelType.iSteelDis = iDis
                                clsSteelType.lngBound = lngTemp
                                clsSteelType.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, iGrade, iDia) + _
                                                                            GetDaJieLen(sTopDaJieDis, iGrade, iDia) + _
                                                                            GetDaJieLen(sTopDaJieLen, iGrade, iDia)
                                clsSteelType.sSteelCode = "0001"
                                clsSteelType.iNo = i
                                clsLengwaysSteel.Add(i, clsSteelType)
                                clsSteelType = Nothing
                                clsSteelType = New cls_SteelType
                                i += 1
                            End If

                            ' Top 1 over bottom 3: like top 1 over bottom 2, but with TempDaoJiao
                            ' bars per position and no extra lapped entry.
                            If iTopNodeType = 1 And iDownNodeType = 3 Then
                                If iDaJieNum > 1 Then
                                    clsSteelType.iHookNum = TempDaoJiao
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis * 2
                                    clsSteelType.lngBound = lngTemp
                                    ' The first group's length: storey plus top lap distance and
                                    ' length, plus sDownInsertLen.
                                    clsSteelType.lLs.Item("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, iGrade, iDia) + _
                                                                           GetDaJieLen(sTopDaJieLen, iGrade, iDia) + _
                                                                           GetDaJieLen(sDownInsertLen, iGrade, iDia)
                                    clsSteelType.sSteelCode = "0001"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    i += 1
                                    clsSteelType.iHookNum = TempDaoJiao
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis * 2
                                    clsSteelType.lngBound = lngTemp
                                    clsSteelType.lLs.Item("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, iGrade, iDia) + _
                                                                           GetDaJieLen(sTopDaJieLen, iGrade, iDia) + _
                                                                           GetDaJieLen(sDaJieJianDis, iGrade, iDia) + _
                                                                           GetDaJieLen(sDownInsertLen, iGrade, iDia)
                                    clsSteelType.sSteelCode = "0001"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    i += 1
                                Else
                                    clsSteelType.iHookNum = TempDaoJiao
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis
                                    clsSteelType.lngBound = lngTemp
                                    clsSteelType.lLs.Item("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, iGrade, iDia) + _
                                                                           GetDaJieLen(sTopDaJieLen, iGrade, iDia) + _
                                                                           GetDaJieLen(sDownInsertLen, iGrade, iDia)
                                    clsSteelType.sSteelCode = "0001"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    i += 1
                                End If
                            End If

                            ' Top 2 over bottom 1 or 5: hooked entries from the bottom lap, then
                            ' one lapped entry.
                            If iTopNodeType = 2 And (iDownNodeType = 1 Or iDownNodeType = 5) Then
                                If iDaJieNum > 1 Then
                                    clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis * 2
                                    clsSteelType.lngBound = lngTemp
                                    ' The first group stops sDaJieJianDis lower than the second,
                                    ' which staggers the laps at the bottom.
                                    clsSteelType.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, iGrade, iDia) - iBaoHuCengDeep - GetDaJieLen(Me.sDaJieJianDis, iGrade, iDia)
                                    clsSteelType.lLs.Item("L2") = GetDaJieLen(sTopInsertWanGouLne, iGrade, iDia)
                                    clsSteelType.sSteelCode = "1003"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    i += 1
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis * 2
                                    clsSteelType.lngBound = lngTemp
                                    clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                    ' Example: 3000 − 150 − 40 gives 2810; the first group was
                                    ' shorter by sDaJieJianDis.
                                    clsSteelType.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, iGrade, iDia) - iBaoHuCengDeep
                                    clsSteelType.lLs.Item("L2") = GetDaJieLen(sTopInsertWanGouLne, iGrade, iDia)
                                    clsSteelType.sSteelCode = "1003"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    i += 1
                                Else
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis
                                    clsSteelType.lngBound = lngTemp
                                    clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                    ' Single-group hooked entry, the same length as the second
                                    ' group above.
                                    clsSteelType.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, iGrade, iDia) - iBaoHuCengDeep
                                    clsSteelType.lLs.Item("L2") = GetDaJieLen(sTopInsertWanGouLne, iGrade, iDia)
                                    clsSteelType.sSteelCode = "1003"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    i += 1
                                End If

                                ' For this pair, one more lapped entry at the single spacing is
                                ' always added after the hooked entries.
                                clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                clsSteelType.iGrade = iGrade
                                clsSteelType.sngDiameter = iDia
                                clsSteelType.sSteelName = "竖直筋"
                                clsSteelType.iSteelType = 1
                                clsSteelType.iSteelDis = iDis
                                clsSteelType.lngBound = lngTemp
                                clsSteelType.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, iGrade, iDia) + _
                                                                            GetDaJieLen(sTopDaJieDis, iGrade, iDia) + _
                                                                            GetDaJieLen(sTopDaJieLen, iGrade, iDia)
                                clsSteelType.sSteelCode = "0001"
                                clsSteelType.iNo = i
                                clsLengwaysSteel.Add(i, clsSteelType)
                                clsSteelType = Nothing
                                clsSteelType = New cls_SteelType
                                i += 1
                            End If

                            ' Top 2 over bottom 2 always adds a hooked entry with the insert below
                            ' and a lapped entry; iDaJieNum is not read.
                            If iTopNodeType = 2 And iDownNodeType = 2 Then
                                clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                clsSteelType.iGrade = iGrade
                                clsSteelType.sngDiameter = iDia
                                clsSteelType.sSteelName = "竖直筋"
                                clsSteelType.iSteelType = 1
                                clsSteelType.iSteelDis = iDis
                                clsSteelType.lngBound = lngTemp
                                ' Example: 3000 − 40 + an insert of 600 gives 3560.
                                clsSteelType.lLs.Item("L1") = lSpanLen - iBaoHuCengDeep + _
                                                          GetDaJieLen(sDownInsertLen, iGrade, iDia)
                                clsSteelType.lLs.Item("L2") = GetDaJieLen(sTopInsertWanGouLne, iGrade, iDia)
                                clsSteelType.sSteelCode = "1003"
                                clsSteelType.iNo = i
                                clsLengwaysSteel.Add(i, clsSteelType)
                                clsSteelType = Nothing
                                clsSteelType = New cls_SteelType
                                i += 1
                                clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                clsSteelType.iGrade = iGrade
                                clsSteelType.sngDiameter = iDia
                                clsSteelType.sSteelName = "竖直筋"
                                clsSteelType.iSteelType = 1
                                clsSteelType.iSteelDis = iDis
                                clsSteelType.lngBound = lngTemp
                                ' Example: 3000 − 150 + 150 + 840 gives 3840.
                                clsSteelType.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, iGrade, iDia) + _
                                                                            GetDaJieLen(sTopDaJieDis, iGrade, iDia) + _
                                                                            GetDaJieLen(sTopDaJieLen, iGrade, iDia)
                                clsSteelType.sSteelCode = "0001"
                                clsSteelType.iNo = i
                                clsLengwaysSteel.Add(i, clsSteelType)
                                clsSteelType = Nothing
                                clsSteelType = New cls_SteelType
                                i += 1

                            End If
                            ' Top 2 over bottom 3: a hooked entry first, then lapped entries at
                            ' double or single spacing.
                            If iTopNodeType = 2 And iDownNodeType = 3 Then
                                clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                clsSteelType.iGrade = iGrade
                                clsSteelType.sngDiameter = iDia
                                clsSteelType.sSteelName = "竖直筋"
                                clsSteelType.iSteelType = 1
                                clsSteelType.iSteelDis = iDis
                                clsSteelType.lngBound = lngTemp
                                clsSteelType.lLs.Item("L1") = lSpanLen - iBaoHuCengDeep + GetDaJieLen(sDownInsertLen, iGrade, iDia)
                                clsSteelType.lLs.Item("L2") = GetDaJieLen(sTopInsertWanGouLne, iGrade, iDia)
                                clsSteelType.sSteelCode = "1003"
                                clsSteelType.iNo = i
                                clsLengwaysSteel.Add(i, clsSteelType)
                                clsSteelType = Nothing
                                clsSteelType = New cls_SteelType
                                i += 1
                                ' The group split applies only to the lapped entries after the
                                ' hooked one.
                                If iDaJieNum > 1 Then
                                    clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis * 2
                                    clsSteelType.lngBound = lngTemp
                                    clsSteelType.lLs.Item("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, iGrade, iDia) + _
                                                                           GetDaJieLen(sTopDaJieLen, iGrade, iDia) + _
                                                                           GetDaJieLen(sDownInsertLen, iGrade, iDia)
                                    clsSteelType.sSteelCode = "0001"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    i += 1
                                    clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis * 2
                                    clsSteelType.lngBound = lngTemp
                                    ' Second group: it adds sDaJieJianDis to stagger the upper
                                    ' laps.
                                    clsSteelType.lLs.Item("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, iGrade, iDia) + _
                                                                           GetDaJieLen(sTopDaJieLen, iGrade, iDia) + _
                                                                           GetDaJieLen(sDaJieJianDis, iGrade, iDia) + _
                                                                           GetDaJieLen(sDownInsertLen, iGrade, iDia)
                                    clsSteelType.sSteelCode = "0001"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType

                                    i += 1

                                Else
                                    clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis
                                    clsSteelType.lngBound = lngTemp
                                    clsSteelType.lLs.Item("L1") = lSpanLen + GetDaJieLen(sTopDaJieDis, iGrade, iDia) + _
                                                                       GetDaJieLen(sTopDaJieLen, iGrade, iDia) + _
                                                                       GetDaJieLen(sDownInsertLen, iGrade, iDia)
                                    clsSteelType.sSteelCode = "0001"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    i += 1
                                End If

                            End If

                            ' Top 3 over bottom 1 or 5: the same lengths as top 2 over bottom 1 or
                            ' 5, but with TempDaoJiao per position and no extra lapped entry.
                            If iTopNodeType = 3 And (iDownNodeType = 1 Or iDownNodeType = 5) Then
                                If iDaJieNum > 1 Then
                                    clsSteelType.iHookNum = TempDaoJiao
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis * 2
                                    clsSteelType.lngBound = lngTemp
                                    ' The first group is shorter by sDaJieJianDis, which staggers
                                    ' the laps at the bottom.
                                    clsSteelType.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, iGrade, iDia) - iBaoHuCengDeep - GetDaJieLen(Me.sDaJieJianDis, iGrade, iDia)
                                    clsSteelType.lLs.Item("L2") = GetDaJieLen(sTopInsertWanGouLne, iGrade, iDia)
                                    clsSteelType.sSteelCode = "1003"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    i += 1
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis * 2
                                    clsSteelType.lngBound = lngTemp
                                    clsSteelType.iHookNum = TempDaoJiao
                                    clsSteelType.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, iGrade, iDia) - iBaoHuCengDeep
                                    clsSteelType.lLs.Item("L2") = GetDaJieLen(sTopInsertWanGouLne, iGrade, iDia)
                                    clsSteelType.sSteelCode = "1003"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    i += 1
                                Else
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis
                                    clsSteelType.lngBound = lngTemp
                                    clsSteelType.iHookNum = TempDaoJiao
                                    clsSteelType.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, iGrade, iDia) - iBaoHuCengDeep
                                    clsSteelType.lLs.Item("L2") = GetDaJieLen(sTopInsertWanGouLne, iGrade, iDia)
                                    clsSteelType.sSteelCode = "1003"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    i += 1
                                End If

                            End If

                            ' Top 3 over bottom 2: hooked group entries from the bottom lap, then
                            ' one hooked entry reaching into the wall below.
                            If iTopNodeType = 3 And iDownNodeType = 2 Then
                                If iDaJieNum > 1 Then
                                    clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis * 2
                                    clsSteelType.lngBound = lngTemp
                                    clsSteelType.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, iGrade, iDia) - iBaoHuCengDeep - GetDaJieLen(Me.sDaJieJianDis, iGrade, iDia)
                                    clsSteelType.lLs.Item("L2") = GetDaJieLen(sTopInsertWanGouLne, iGrade, iDia)
                                    clsSteelType.sSteelCode = "1003"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    i += 1
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis * 2
                                    clsSteelType.lngBound = lngTemp
                                    clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                    clsSteelType.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, iGrade, iDia) - iBaoHuCengDeep
                                    clsSteelType.lLs.Item("L2") = GetDaJieLen(sTopInsertWanGouLne, iGrade, iDia)
                                    clsSteelType.sSteelCode = "1003"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    i += 1
                                Else
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis
                                    clsSteelType.lngBound = lngTemp
                                    clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                    clsSteelType.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, iGrade, iDia) - iBaoHuCengDeep
                                    clsSteelType.lLs.Item("L2") = GetDaJieLen(sTopInsertWanGouLne, iGrade, iDia)
                                    clsSteelType.sSteelCode = "1003"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    i += 1
                                End If
                                ' Extra hooked entry: storey less cover, plus sDownInsertLen.
                                clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                clsSteelType.iGrade = iGrade
                                clsSteelType.sngDiameter = iDia
                                clsSteelType.sSteelName = "竖直筋"
                                clsSteelType.iSteelType = 1
                                clsSteelType.iSteelDis = iDis
                                clsSteelType.lngBound = lngTemp
                                clsSteelType.lLs.Item("L1") = lSpanLen - iBaoHuCengDeep + GetDaJieLen(sDownInsertLen, iGrade, iDia)
                                clsSteelType.lLs.Item("L2") = GetDaJieLen(sTopInsertWanGouLne, iGrade, iDia)
                                clsSteelType.sSteelCode = "1003"
                                clsSteelType.iNo = i
                                clsLengwaysSteel.Add(i, clsSteelType)
                                clsSteelType = Nothing
                                clsSteelType = New cls_SteelType
                                i += 1
                            End If
                            ' Top 3 over bottom 3 adds a single hooked entry with the insert
                            ' below; iDaJieNum is not read.
                            If iTopNodeType = 3 And iDownNodeType = 3 Then
                                clsSteelType.iHookNum = TempDaoJiao
                                clsSteelType.iGrade = iGrade
                                clsSteelType.sngDiameter = iDia
                                clsSteelType.sSteelName = "竖直筋"
                                clsSteelType.iSteelType = 1
                                clsSteelType.iSteelDis = iDis
                                clsSteelType.lngBound = lngTemp
                                ' Example: 3000 − 40 + an insert of 600 gives 3560.
                                clsSteelType.lLs.Item("L1") = lSpanLen - iBaoHuCengDeep + GetDaJieLen(sDownInsertLen, iGrade, iDia)
                                clsSteelType.lLs.Item("L2") = GetDaJieLen(sTopInsertWanGouLne, iGrade, iDia)
                                clsSteelType.sSteelCode = "1003"
                                clsSteelType.iNo = i
                                clsLengwaysSteel.Add(i, clsSteelType)
                                clsSteelType = Nothing
                                clsSteelType = New cls_SteelType
                                i += 1
                            End If
                            ' Top 4 or 6 over bottom 1 or 5: anchored entries from the bottom lap,
                            ' with TempDaoJiao per position.
                            If (iTopNodeType = 4 Or iTopNodeType = 6) And (iDownNodeType = 1 Or iDownNodeType = 5) Then
                                If iDaJieNum > 1 Then
                                    clsSteelType.iHookNum = TempDaoJiao
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis * 2
                                    clsSteelType.lngBound = lngTemp
                                    ' L1 runs from the bottom lap up to the board, less cover.
                                    ' Example: 3000 − 150 − 40 gives 2810.
                                    clsSteelType.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, iGrade, iDia) - iBaoHuCengDeep
                                    Dim ilen As Long
                                    Dim iTopNodeAnchorLen As Long
                                    ' ilen is the 15 × D minimum for L2. Example: D 20 gives 300.
                                    ilen = GetDaJieLen("15*D", iGrade, iDia)
                                    iTopNodeAnchorLen = GetDaJieLen(sTopNodeAnchorLen, iGrade, iDia)
                                    ' Same 15 × D floor rule as in CountLengthwaysTopType.
                                    If iTopNodeAnchorLen - (TopBoardH - iBaoHuCengDeep) > ilen Then
                                        clsSteelType.lLs.Item("L2") = iTopNodeAnchorLen - (TopBoardH - iBaoHuCengDeep)
                                    Else
                                        clsSteelType.lLs.Item("L2") = ilen
                                    End If
                                    clsSteelType.sSteelCode = "1003"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    i += 1
                                    clsSteelType.iHookNum = TempDaoJiao
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis * 2
                                    clsSteelType.lngBound = lngTemp
                                    ' Here the second group is the shorter one. ilen and
                                    ' iTopNodeAnchorLen are reused from the first group.
                                    clsSteelType.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, iGrade, iDia) - iBaoHuCengDeep - GetDaJieLen(Me.sDaJieJianDis, iGrade, iDia)
                                    If iTopNodeAnchorLen - (TopBoardH - iBaoHuCengDeep) > ilen Then
                                        clsSteelType.lLs.Item("L2") = iTopNodeAnchorLen - (TopBoardH - iBaoHuCengDeep)
                                    Else
                                        clsSteelType.lLs.Item("L2") = ilen
                                    End If
                                    clsSteelType.sSteelCode = "1003"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    i += 1
                                Else
                                    clsSteelType.iHookNum = TempDaoJiao
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis
                                    clsSteelType.lngBound = lngTemp
                                    clsSteelType.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, iGrade, iDia) - iBaoHuCengDeep

                                    ' Declared again because the If branch's declarations are out
                                    ' of scope in the Else branch.
                                    Dim ilen As Long
                                    Dim iTopNodeAnchorLen As Long
                                    ilen = GetDaJieLen("15*D", iGrade, iDia)
                                    iTopNodeAnchorLen = GetDaJieLen(sTopNodeAnchorLen, iGrade, iDia)
                                    If iTopNodeAnchorLen - (TopBoardH - iBaoHuCengDeep) > ilen Then
                                        clsSteelType.lLs.Item("L2") = iTopNodeAnchorLen - (TopBoardH - iBaoHuCengDeep)
                                    Else
                                        clsSteelType.lLs.Item("L2") = ilen
                                    End If
                                    clsSteelType.sSteelCode = "1003"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    i += 1
                                End If
                            End If
                            ' Top 4 or 6 over bottom 2: anchored group entries, then one anchored
                            ' entry that also reaches into the wall below.
                            If (iTopNodeType = 4 Or iTopNodeType = 6) And iDownNodeType = 2 Then
                                If iDaJieNum > 1 Then
                                    clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis * 2
                                    clsSteelType.lngBound = lngTemp
                                    clsSteelType.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, iGrade, iDia) - iBaoHuCengDeep
                                    Dim ilen As Long
                                    Dim iTopNodeAnchorLen As Long
                                    ilen = GetDaJieLen("15*D", iGrade, iDia)
                                    iTopNodeAnchorLen = GetDaJieLen(sTopNodeAnchorLen, iGrade, iDia)
                                    If iTopNodeAnchorLen - (TopBoardH - iBaoHuCengDeep) > ilen Then
                                        clsSteelType.lLs.Item("L2") = iTopNodeAnchorLen - (TopBoardH - iBaoHuCengDeep)
                                    Else
                                        clsSteelType.lLs.Item("L2") = ilen
                                    End If
                                    clsSteelType.sSteelCode = "1003"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    i += 1
                                    clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis * 2
                                    clsSteelType.lngBound = lngTemp
                                    ' The second group is shorter by sDaJieJianDis, as for bottom
                                    ' 1 or 5.
                                    clsSteelType.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, iGrade, iDia) - iBaoHuCengDeep - GetDaJieLen(Me.sDaJieJianDis, iGrade, iDia)

                                    If iTopNodeAnchorLen - (TopBoardH - iBaoHuCengDeep) > ilen Then
                                        clsSteelType.lLs.Item("L2") = iTopNodeAnchorLen - (TopBoardH - iBaoHuCengDeep)
                                    Else
                                        clsSteelType.lLs.Item("L2") = ilen
                                    End If
                                    clsSteelType.sSteelCode = "1003"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    i += 1
                                Else
                                    clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                    clsSteelType.iGrade = iGrade
                                    clsSteelType.sngDiameter = iDia
                                    clsSteelType.sSteelName = "竖直筋"
                                    clsSteelType.iSteelType = 1
                                    clsSteelType.iSteelDis = iDis
                                    clsSteelType.lngBound = lngTemp
                                    clsSteelType.lLs.Item("L1") = lSpanLen - GetDaJieLen(sDownDaJieDis, iGrade, iDia) - iBaoHuCengDeep
                                    Dim ilen As Long
                                    Dim iTopNodeAnchorLen As Long
                                    ilen = GetDaJieLen("15*D", iGrade, iDia)
                                    iTopNodeAnchorLen = GetDaJieLen(sTopNodeAnchorLen, iGrade, iDia)
                                    If iTopNodeAnchorLen - (TopBoardH - iBaoHuCengDeep) > ilen Then
                                        clsSteelType.lLs.Item("L2") = iTopNodeAnchorLen - (TopBoardH - iBaoHuCengDeep)
                                    Else
                                        clsSteelType.lLs.Item("L2") = ilen
                                    End If
                                    clsSteelType.sSteelCode = "1003"
                                    clsSteelType.iNo = i
                                    clsLengwaysSteel.Add(i, clsSteelType)
                                    clsSteelType = Nothing
                                    clsSteelType = New cls_SteelType
                                    i += 1
                                End If
                                clsSteelType.iHookNum = CountGJNum(TempDaoJiao, 2)
                                clsSteelType.iGrade = iGrade
                                clsSteelType.sngDiameter = iDia
                                clsSteelType.sSteelName = "竖直筋"
                                clsSteelType.iSteelType = 1
                                clsSteelType.iSteelDis = iDis
                                clsSteelType.lngBound = lngTemp
                                ' Example: 3000 − 40 + an insert of 600 gives 3560, with the same
                                ' anchor leg as above.
                                clsSteelType.lLs.Item("L1") = lSpanLen - iBaoHuCengDeep + GetDaJieLen(sDownInsertLen, iGrade, iDia)
                                ' Named ilen2 because this block encloses the branches that
                                ' already declare ilen, and VB does not allow the same name in
                                ' nested blocks.
                                Dim ilen2 As Long
                                Dim iTopNodeAnchorLen2 As Long
                                ilen2 = GetDaJieLen("15*D", iGrade, iDia)
                                iTopNodeAnchorLen2 = GetDaJieLen(sTopNodeAnchorLen, iGrade, iDia)
                                If iTopNodeAnchorLen2 - (TopBoardH - iBaoHuCengDeep) > ilen2 Then
                                    clsSteelType.lLs.Item("L2") = iTopNodeAnchorLen2 - (TopBoardH - iBaoHuCengDeep)
                                Else
                                    clsSteelType.lLs.Item("L2") = ilen2
                                End If
                                clsSteelType.sSteelCode = "1003"
                                clsSteelType.iNo = i
                                clsLengwaysSteel.Add(i, clsSteelType)
                                clsSteelType = Nothing
                                clsSteelType = New cls_SteelType
                                i += 1
                            End If
                            ' Top 4 or 6 over bottom 3: a single anchored entry with the insert
                            ' below.
                            If (iTopNodeType = 4 Or iTopNodeType = 6) And iDownNodeType = 3 Then
                                clsSteelType.iHookNum = TempDaoJiao
                                clsSteelType.iGrade = iGrade
                                clsSteelType.sngDiameter = iDia
                                clsSteelType.sSteelName = "竖直筋"
                                clsSteelType.iSteelType = 1
                                clsSteelType.iSteelDis = iDis
                                clsSteelType.lngBound = lngTemp
                                clsSteelType.lLs.Item("L1") = lSpanLen - iBaoHuCengDeep + GetDaJieLen(sDownInsertLen, iGrade, iDia)
                                Dim ilen As Long
                                Dim iTopNodeAnchorLen As Long
                                ilen = GetDaJieLen("15*D", iGrade, iDia)
                                iTopNodeAnchorLen = GetDaJieLen(sTopNodeAnchorLen, iGrade, iDia)
                                If iTopNodeAnchorLen - (TopBoardH - iBaoHuCengDeep) > ilen Then
                                    clsSteelType.lLs.Item("L2") = iTopNodeAnchorLen - (TopBoardH - iBaoHuCengDeep)
                                Else
                                    clsSteelType.lLs.Item("L2") = ilen
                                End If
                                clsSteelType.sSteelCode = "1003"
                                clsSteelType.iNo = i
                                clsLengwaysSteel.Add(i, clsSteelType)
                                clsSteelType = Nothing
                                clsSteelType = New cls_SteelType
                                i += 1
                            End If
                        End If
                    Next
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Turns one horizontal entry into a clsWallSteel record. Entries with a non-positive bound or
    ''' spacing, or a grade outside 1 to 5, are dropped. Example: iHookNum 2, bound 3800 and spacing
    ''' 100 give 76 in modes 0 to 2, and 78 in the last mode, where an exact fit adds one.
    ''' </summary>
    Private Sub CountLevelSteel(ByRef clsSteelType As cls_SteelType)
        Dim clsSteel As New cls_Steel
        Try
            '//计算水平筋的根数
            If clsSteelType.lngBound <= 0 Or clsSteelType.iSteelDis <= 0 Then
                Exit Sub
            End If
            ' Grades outside 1 to 5 are dropped without any message.
            If clsSteelType.iGrade > 5 Or clsSteelType.iGrade < 1 Then Exit Sub
            clsSteel.iGrade = clsSteelType.iGrade
            ' Example: range 2600 at 200 with iSteelNum 2 gives 2 × 13 = 26 in mode 0.
            clsSteel.iNum = clsSteelType.iHookNum * CountGJNum(clsSteelType.lngBound, clsSteelType.iSteelDis)
            clsSteel.sngDiameter = clsSteelType.sngDiameter
            ' An empty name falls back to the fixed horizontal label.
            clsSteel.sSteelName = IIf(clsSteelType.sSteelName.Length <= 0, "水平筋", clsSteelType.sSteelName)
            clsSteel.iSteelType = 1
            clsSteel.lLs.Item("L1") = clsSteelType.lLs.Item("L1")
            clsSteel.lLs.Item("L2") = clsSteelType.lLs.Item("L2")
            clsSteel.lLs.Item("L3") = clsSteelType.lLs.Item("L3")
            clsSteel.lLs.Item("L4") = clsSteelType.lLs.Item("L4")
            clsSteel.lLs.Item("L5") = clsSteelType.lLs.Item("L5")
            clsSteel.lLs.Item("L6") = clsSteelType.lLs.Item("L6")
            clsSteel.lLs.Item("L7") = clsSteelType.lLs.Item("L7")
            clsSteel.lLs.Item("L8") = clsSteelType.lLs.Item("L8")
            clsSteel.lLs.Item("L9") = clsSteelType.lLs.Item("L9")
            clsSteel.sSteelCode = clsSteelType.sSteelCode
            ' Each call appends a new record; nothing is merged with earlier records.
            clsWallSteel.Add(clsSteel)
            clsSteel = Nothing
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Turns one vertical entry into a clsWallSteel record, with the same drop rules and count as
    ''' CountLevelSteel.
    ''' </summary>
    Private Sub CountLengthwaysSteel(ByRef clsSteelType As cls_SteelType)
        Dim clsSteel As New cls_Steel
        Try
            '//计算竖直筋的根数
            If clsSteelType.lngBound <= 0 Or clsSteelType.iSteelDis <= 0 Then
                Exit Sub
            End If
            If clsSteelType.iGrade > 5 Or clsSteelType.iGrade < 1 Then Exit Sub
            clsSteel.iGrade = clsSteelType.iGrade
            ' Example: bound 800 at 200 with 2 per position gives 8 in mode 0.
            clsSteel.iNum = clsSteelType.iHookNum * CountGJNum(clsSteelType.lngBound, clsSteelType.iSteelDis)
            clsSteel.sngDiameter = clsSteelType.sngDiameter
            ' An empty name falls back to the fixed vertical label.
            clsSteel.sSteelName = IIf(clsSteelType.sSteelName.Length <= 0, "竖直筋", clsSteelType.sSteelName)
            clsSteel.iSteelType = 1
            clsSteel.lLs.Item("L1") = clsSteelType.lLs.Item("L1")
            clsSteel.lLs.Item("L2") = clsSteelType.lLs.Item("L2")
            clsSteel.lLs.Item("L3") = clsSteelType.lLs.Item("L3")
            clsSteel.lLs.Item("L4") = clsSteelType.lLs.Item("L4")
            clsSteel.lLs.Item("L5") = clsSteelType.lLs.Item("L5")
            clsSteel.lLs.Item("L6") = clsSteelType.lLs.Item("L6")
            clsSteel.lLs.Item("L7") = clsSteelType.lLs.Item("L7")
            clsSteel.lLs.Item("L8") = clsSteelType.lLs.Item("L8")
            clsSteel.lLs.Item("L9") = clsSteelType.lLs.Item("L9")
            clsSteel.sSteelCode = clsSteelType.sSteelCode
            clsWallSteel.Add(clsSteel)
            clsSteel = Nothing
        Catch ex As Exception
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Formats a lap expression for display on the drawing, e.g. " 1.2*lae " becomes "1.2*Lae".
    ''' </summary>
    Public Function GetDaJieFormat(ByVal sDaJie As String) As String
        ' Upper-casing first makes the output independent of input case, so 'lae' and 'LAE' both
        ' end as 'Lae'.
        sDaJie = sDaJie.ToUpper.Trim
        ' LAE must be replaced before LA; in the other order "1.2*LAE" would come out as
        ' "1.2*LaE".
        sDaJie = sDaJie.Replace("LAE", "Lae")
        ' Any remaining LA, as in '1.2*LA', becomes 'La'. Other letters stay upper case, so '15*d'
        ' shows as '15*D'.
        sDaJie = sDaJie.Replace("LA", "La")
        Return sDaJie
    End Function
    'Lae,La 是钢筋规格表中的第0个自定义梁
    Private Function GetDaJieLen(ByVal sDaJie As String, ByVal Grade As Integer, ByVal Dia As Single) As Integer
        ' Evaluates a lap, anchor or insert expression for one grade and diameter. Accepted forms
        ' are a plain number, LAE, LA, D, or a numeric factor followed by *D, *LAE or *LA, in any
        ' letter case. Unrecognised text, or any exception, gives 0, so a mistyped expression adds
        ' nothing to a bar length. Example with Dia 20: "15*D" gives 300 and "150" gives 150.
        Dim temp, ii, jj As Integer
        Try
            sDaJie = sDaJie.Trim.ToUpper
            ' Plain numbers are tested first, so '150' gives 150 whatever Grade and Dia are. A
            ' decimal is rounded when stored in temp.
            If IsNumeric(sDaJie.Trim) Then
                temp = Val(sDaJie)
            ElseIf sDaJie = "LAE" Then
                ' LAE and LA values come from CountAnchorLengLae and CountAnchorLengLa for this
                ' grade, diameter and byeComHunNiTuNo.
                temp = CountAnchorLengLae(Grade, Dia, byeComHunNiTuNo)
            ElseIf sDaJie = "LA" Then
                temp = CountAnchorLengLa(Grade, Dia, byeComHunNiTuNo)
            ElseIf sDaJie = "D" Then
                ' Bare D gives the diameter, rounded to an Integer. Example: 12.5 gives 12.
                temp = Dia
            Else
                ' *D is searched before *LAE and *LA. Neither of those contains *D, so this order
                ' does not hide them.
                ii = InStr(sDaJie, "*D", CompareMethod.Text)
                If ii > 0 Then
                    If IsNumeric(Mid(sDaJie, 1, ii - 1)) Then
                        ' Val reads only the leading number, so "1.5*D" uses 1.5. The IsNumeric
                        ' test on the text before *D rejects a non-numeric factor, which then
                        ' gives 0.
                        temp = Val(sDaJie) * Dia
                    Else
                        temp = 0
                    End If
                Else
                    ' *LAE is tested before *LA, because '*LA' also occurs inside '*LAE'.
                    jj = InStr(sDaJie, "*LAE", CompareMethod.Text)
                    If jj > 0 Then
                        If IsNumeric(Mid(sDaJie, 1, jj - 1)) Then
                            ' Example: '1.2*LAE' with an LAE of 700 gives 840.
                            temp = Val(sDaJie) * CountAnchorLengLae(Grade, Dia, byeComHunNiTuNo)
                        Else
                            temp = 0
                        End If
                    Else
                        jj = InStr(sDaJie, "*LA", CompareMethod.Text)
                        If jj > 0 Then
                            If IsNumeric(Mid(sDaJie, 1, jj - 1)) Then
                                temp = Val(sDaJie) * CountAnchorLengLa(Grade, Dia, byeComHunNiTuNo)
                            Else
                                temp = 0
                            End If
                        Else
                            ' Anything else, including an empty string, gives 0.
                            temp = 0
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            temp = 0
        End Try
        ' The result is Integer, so a fractional product is rounded on the way out. Example:
        ' "1.5*D" with Dia 25 is 37.5 and returns 38.
        Return temp
    End Function
    '得到标高 层高减去板的厚度 
    Public Function GetLevelSpanLen() As Long
        ' Height used for horizontal bars: storey height, less the top board unless it counts,
        ' less iComTDCountDis.
        Dim lTempSpanLen As Long
        ' Example: a 3000 storey, a 400 board not counted and iComTDCountDis 50 give 2550.
        lTempSpanLen = lSpanLen
        If blnCountBoardLevelSteel = False Then
            lTempSpanLen = lSpanLen - TopBoardH '水平筋的标高是否减去顶板
        End If
        Return lTempSpanLen - iComTDCountDis
    End Function
    '得到竖直方向可布筋的范围高度 层高减去板的厚度，在减去梁高
    Private Function GetLengthwaysBound() As Long
        Dim tempHollow1, tempHollow2 As cls_Hollow
        Dim lngtempW As Long
        If clsHollow.Contains(1) = True Then
            tempHollow1 = CType(clsHollow.Item(1), cls_Hollow)
        End If
        If clsHollow.Contains(2) = True Then
            tempHollow2 = CType(clsHollow.Item(2), cls_Hollow)
        End If
        If tempHollow1 Is Nothing = False And tempHollow2 Is Nothing = False Then
            lngtempW = lSpanW - tempHollow1.lngWidth - tempHollow2.lngWidth
            Return lngtempW - iHideColumW
        Else
            If tempHollow1 Is Nothing = False Then
                lngtempW = lSpanW - tempHollow1.lngWidth - iBaoHuCengDeep
                Return lngtempW - iHideColumW
            Else
                If tempHollow2 Is Nothing = False Then
                    lngtempW = lSpanW - tempHollow2.lngWidth - iBaoHuCengDeep
                    Return lngtempW - iHideColumW
                Else
                    Return lSpanW - iHideColumW
                End If
            End If
        End If
    End Function
    '得到竖直方向可布筋的范围高度 层高减去板的厚度，在减去梁高
    Private Function GetLengthwaysBoundTop(ByRef lngHeight As Long) As Long
        ' Returns the width of opening key 1, else key 2, else 0, and sets lngHeight to the wall
        ' height above that opening. With no opening, lngHeight is left unchanged.
        Dim tempHollow1, tempHollow2 As cls_Hollow
        Dim lngtempW As Long
        ' Key 2 is fetched even when key 1 exists, but it is used only when key 1 is missing.
        If clsHollow.Contains(1) = True Then
            tempHollow1 = CType(clsHollow.Item(1), cls_Hollow)
        End If
        If clsHollow.Contains(2) = True Then
            tempHollow2 = CType(clsHollow.Item(2), cls_Hollow)
        End If
        If tempHollow1 Is Nothing = False Then
            lngtempW = tempHollow1.lngWidth
            lngHeight = SpanLen - (tempHollow1.lngY + tempHollow1.lngHeigth)
            Return lngtempW
        Else
            If tempHollow2 Is Nothing = False Then
                lngtempW = tempHollow2.lngWidth
                lngHeight = SpanLen - (tempHollow2.lngY + tempHollow2.lngHeigth)
                Return lngtempW
            Else
                ' With no opening the width is 0, so CountLengthwaysTopType's bound becomes minus
                ' one spacing and it adds nothing.
                Return 0
            End If
        End If
    End Function
    '得到竖直方向可布筋的范围高度 层高减去板的厚度，在减去梁高
    Private Function GetLengthwaysBoundDown(ByRef lngHeight As Long) As Long
        ' Returns the opening width like GetLengthwaysBoundTop, and sets lngHeight to that
        ' opening's sill height lngY.
        Dim tempHollow1, tempHollow2 As cls_Hollow
        Dim lngtempW As Long
        If clsHollow.Contains(1) = True Then
            tempHollow1 = CType(clsHollow.Item(1), cls_Hollow)
        End If
        If clsHollow.Contains(2) = True Then
            tempHollow2 = CType(clsHollow.Item(2), cls_Hollow)
        End If
        If tempHollow1 Is Nothing = False Then
            lngtempW = tempHollow1.lngWidth
            ' The sill height is what CountLengthwaysDownType compares with the lap below to
            ' choose the bar shape.
            lngHeight = tempHollow1.lngY
            Return lngtempW
        Else
            If tempHollow2 Is Nothing = False Then
                lngtempW = tempHollow2.lngWidth
                lngHeight = tempHollow2.lngY
                Return lngtempW
            Else
                ' With no opening the width is 0 and lngHeight is left unchanged.
                Return 0
            End If
        End If
    End Function
    '得到水平方向可布筋的范围高度 层高减去板的厚度，在减去梁高
    Public Function GetLevelBound() As Long
        ' Horizontal bar height: storey height less the heights of the openings present, less the
        ' top board unless it counts, less the hidden beam. With no opening, the top board is not
        ' deducted.
        Dim tempHollow1, tempHollow2 As cls_Hollow
        Dim lngtempH As Long
        If clsHollow.Contains(1) = True Then
            tempHollow1 = CType(clsHollow.Item(1), cls_Hollow)
        End If
        If clsHollow.Contains(2) = True Then
            tempHollow2 = CType(clsHollow.Item(2), cls_Hollow)
        End If
        ' Both heights come off when keys 1 and 2 exist. Example: 3000 − 1200 − 900 − 400 − 0
        ' gives 500.
        If tempHollow1 Is Nothing = False And tempHollow2 Is Nothing = False Then
            lngtempH = lSpanLen - tempHollow1.lngHeigth - tempHollow2.lngHeigth
            If blnCountBoardLevelSteel = False Then
                lngtempH = lngtempH - TopBoardH '水平筋的标高是否减去顶板
            End If
            Return lngtempH - iHideBeamH
        Else
            If tempHollow1 Is Nothing = False Then
                ' One opening. Example: 3000 − 1200 − 400 gives 1400, less the hidden beam.
                lngtempH = lSpanLen - tempHollow1.lngHeigth
                If blnCountBoardLevelSteel = False Then
                    lngtempH = lngtempH - TopBoardH '水平筋的标高是否减去顶板
                End If
                Return lngtempH - iHideBeamH
            Else
                If tempHollow2 Is Nothing = False Then
                    lngtempH = lSpanLen - tempHollow2.lngHeigth
                    If blnCountBoardLevelSteel = False Then
                        lngtempH = lngtempH - TopBoardH '水平筋的标高是否减去顶板
                    End If
                    Return lngtempH - iHideBeamH
                Else
                    Return lSpanLen - iHideBeamH
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Height of opening key 1, else key 2, else 0; this is the bound for the bars beside the
    ''' opening.
    ''' </summary>
    Public Function GetLevelHollowLBound() As Long
        Dim tempHollow1, tempHollow2 As cls_Hollow
        Dim lngtempH As Long
        If clsHollow.Contains(1) = True Then
            tempHollow1 = CType(clsHollow.Item(1), cls_Hollow)
        End If
        If clsHollow.Contains(2) = True Then
            tempHollow2 = CType(clsHollow.Item(2), cls_Hollow)
        End If
        ' Key 1 wins; key 2 is used only when key 1 is absent.
        If tempHollow1 Is Nothing = False Then
            Return tempHollow1.lngHeigth
        Else
            If tempHollow2 Is Nothing = False Then
                Return tempHollow2.lngHeigth
            Else
                Return 0
            End If
        End If
    End Function

    ''' <summary>
    ''' The body matches GetLevelHollowLBound line for line. A change to one side's bound must be
    ''' made in both to keep the left and right tables alike.
    ''' </summary>
    Public Function GetLevelHollowRBound() As Long
        Dim tempHollow1, tempHollow2 As cls_Hollow
        Dim lngtempH As Long
        If clsHollow.Contains(1) = True Then
            tempHollow1 = CType(clsHollow.Item(1), cls_Hollow)
        End If
        If clsHollow.Contains(2) = True Then
            tempHollow2 = CType(clsHollow.Item(2), cls_Hollow)
        End If
        If tempHollow1 Is Nothing = False Then
            Return tempHollow1.lngHeigth
        Else
            If tempHollow2 Is Nothing = False Then
                Return tempHollow2.lngHeigth
            Else
                Return 0
            End If
        End If
    End Function
    '读取默认值
    Public Sub LoadSpanData()
        ' Reads 13 lines in exactly the order WriteSpanData writes them, so any change of order or
        ' count must be made in both. A missing file is first filled from InitSpanData. If a line
        ' fails to convert, the read stops there: fields already read keep their new values and
        ' the rest keep their old ones.
        Dim FS As System.IO.FileStream
        Dim SR As System.IO.StreamReader
        Dim i As Integer
        Try
            ' When Dir finds no file, the defaults are written and used, and nothing is read.
            If Dir(clsPara.GetDirOrFile(CurExeDir, cls_CountPara.DirOrFile.iDir) & "\WALLSPANDATA.INI") = "" Then
                '如果数据量文件不存在,则写入初始值
                InitSpanData()
                WriteSpanData()
                Exit Sub
            End If
            ' The file was just found, so it is opened for reading from its start.
            FS = New System.IO.FileStream(clsPara.GetDirOrFile(CurExeDir, cls_CountPara.DirOrFile.iDir) & "\WALLSPANDATA.INI", IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
            SR = New IO.StreamReader(FS)
            SR.BaseStream.Seek(0, IO.SeekOrigin.Begin)
            ' lTopBoardH goes through the property, which ignores non-positive values. SpanLen is
            ' set on the field directly and accepts any value.
            lTopBoardH = CLng(SR.ReadLine)
            lDownBoardH = CLng(SR.ReadLine)
            SpanLen = CLng(SR.ReadLine)
            lSpanW = CLng(SR.ReadLine)
            lSpanH = CLng(SR.ReadLine)
            ' Lap expressions are read as raw text, so an edited file can hold any expression
            ' GetDaJieLen accepts.
            TopDaJieLen = SR.ReadLine
            TopDaJieDis = SR.ReadLine
            DownDaJieLen = SR.ReadLine
            DownDaJieDis = SR.ReadLine
            ' Bar specs are read as raw text and are parsed only when the tables are built.
            sLengthwaysSteel = SR.ReadLine
            sLevelSteel = SR.ReadLine
            iHideBeamH = CInt(SR.ReadLine)
            iHideColumW = CInt(SR.ReadLine)
            SR.Close()
            FS.Close()
        Catch ex As Exception
        End Try
    End Sub
    '写入默认值
    Public Sub WriteSpanData()
        Dim FS As System.IO.FileStream
        Dim SW As System.IO.StreamWriter
        Dim i As Integer
        Try
            FS = New System.IO.FileStream(clsPara.GetDirOrFile(CurExeDir, cls_CountPara.DirOrFile.iDir) & "\WALLSPANDATA.INI", IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
            SW = New IO.StreamWriter(FS)
            SW.BaseStream.Seek(0, IO.SeekOrigin.Begin)
            ' Numbers are written in their plain text form, which CLng and CInt read back
            ' unchanged.
            SW.WriteLine(lTopBoardH)
            SW.WriteLine(lDownBoardH)
            SW.WriteLine(SpanLen)
            SW.WriteLine(lSpanW)
            SW.WriteLine(lSpanH)
            SW.WriteLine(TopDaJieLen)
            SW.WriteLine(TopDaJieDis)
            SW.WriteLine(DownDaJieLen)
            SW.WriteLine(DownDaJieDis)
            SW.WriteLine(sLengthwaysSteel)
            SW.WriteLine(sLevelSteel)
            SW.WriteLine(iHideBeamH)
            SW.WriteLine(iHideColumW)
            ' Closing the writer flushes its buffer to the file.
            SW.Close()
            FS.Close()
        Catch ex As Exception
        End Try
    End Sub
    '初始化
    Public Sub InitSpanData()
        ' Factory defaults. TopDaJieDis and DownDaJieDis are String fields, so 150 is stored as
        ' "150". The lap expressions use the GetDaJieLen syntax.
        lTopBoardH = 400
        lDownBoardH = 400
        ' SpanLen is set on the field, bypassing the check; 3000 would pass it anyway.
        SpanLen = 3000
        lSpanW = 4000
        lSpanH = 500
        TopDaJieLen = "1.2*Lae"
        TopDaJieDis = 150
        DownDaJieLen = "1.2*Lae"
        DownDaJieDis = 150
        ' Both bar directions share one default spec string.
        sLengthwaysSteel = "2B20-100"
        sLevelSteel = "2B20-100"
        iHideBeamH = 0
        iHideColumW = 0
    End Sub
    '计算跟数
    '规则计算法 
    Public Function CountGJNum(ByVal iBound As Integer, ByVal iDis As Integer) As Integer
        ' Turns a length and a spacing into a bar count; iCountGsFs picks the rule. Example: 3500
        ' at 200 is 17.5, so mode 0 gives 18, mode 1 gives 18, mode 2 gives 17 and any other mode
        ' gives 18. For 3400 at 200 the first three give 17 and the last gives 18. iDis must be
        ' non-zero, because a zero spacing makes the conversion or the Mod throw.
        If iCountGsFs = 0 Then '四 舍 五 入
            ' CInt rounds a half to the even integer, so 250 at 100 gives 2 and 350 at 100 gives
            ' 4.
            Return CInt(iBound / iDis)
        ElseIf iCountGsFs = 1 Then '进 一
            ' VB's / divides as Double, so 3500 / 200 is 17.5 before rounding up, and the Double
            ' result is converted to Integer on return. Long bounds are narrowed to Integer at the
            ' call, and a value beyond the Integer range throws.
            Return Math.Ceiling(iBound / iDis)
        ElseIf iCountGsFs = 2 Then '去 一
            ' Rounds down: 3500 at 200 gives 17, and 3400 at 200 gives 17 as well.
            Return Math.Floor(iBound / iDis)
        Else '整根加一法
            Dim tempGS, TempYs As Integer
            ' The same rounding up as mode 1.
            tempGS = Math.Ceiling(iBound / iDis)
            ' Only an exact fit adds one to the Ceiling result; with any remainder this mode gives
            ' the same count as mode 1.
            TempYs = iBound Mod iDis
            ' Example: 3400 at 200 leaves no remainder, so 17 becomes 18; 3500 at 200 stays at 18.
            If TempYs = 0 Then tempGS = tempGS + 1
            Return tempGS
        End If
    End Function

End Class
