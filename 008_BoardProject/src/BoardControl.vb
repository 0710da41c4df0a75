' A Windows Forms user control that declares its child controls and a set of helper objects. The
' constructor runs the base constructor, then field initializers create every helper, then
' InitializeComponent builds and wires the child controls. The helpers, the selected drawing type
' and the previous-coordinate pair are instance state shared by all of the control's members.
' Dispose releases the designer container before the base control is torn down.
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports C1.Win.C1Command
Imports System.Drawing.Drawing2D

Partial Public Class BoardControl
    Inherits System.Windows.Forms.UserControl

    #Region " Windows 窗体设计器生成的代码 "

    ''' <summary>
    ''' MyBase.New must run first. In VB the field initializers below (each As New helper) run right
    ''' after it and before InitializeComponent, so the helpers already exist when controls are
    ''' built and events can fire.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '该调用是Windows窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化
    End Sub

    '用户控件重写 Dispose，以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, when disposing is True. On
        ' the finalizer path, disposing is False and the objects they point to may already have
        ' been finalized.
        If disposing Then
            ' The container stays Nothing when no component was ever added to it, so calling
            ' Dispose on it without this check would throw.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so the base UserControl always frees its window handle and its child
        ' controls.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers to these fields. Assigning a new
    ''' instance to a field moves those handlers from the old object to the new one.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents picDrawBoard As System.Windows.Forms.PictureBox
    Friend WithEvents HBar As System.Windows.Forms.HScrollBar
    Friend WithEvents VBar As System.Windows.Forms.VScrollBar
    ''' <summary>
    ''' C1Command objects from the C1.Win.C1Command library. The C1CommandLink fields below place
    ''' commands on C1 toolbars.
    ''' </summary>
    Friend WithEvents C1_ZhiXianZhouWang As C1.Win.C1Command.C1Command
    Friend WithEvents C1_ZhiXian As C1.Win.C1Command.C1Command
    Friend WithEvents C1_Yuan As C1.Win.C1Command.C1Command
    Friend WithEvents C1_JuXing As C1.Win.C1Command.C1Command
    Friend WithEvents C1_HuXian2Dian As C1.Win.C1Command.C1Command
    Friend WithEvents C1_HuXian3Dian As C1.Win.C1Command.C1Command
    Friend WithEvents C1_ArcZhouWang As C1.Win.C1Command.C1Command
    Friend WithEvents C1_XianZu As C1.Win.C1Command.C1Command
    Friend WithEvents C1_HuXian As C1.Win.C1Command.C1Command
    Friend WithEvents C1_Move As C1.Win.C1Command.C1Command
    Friend WithEvents tbarMove As System.Windows.Forms.ToolBarButton
    Friend WithEvents C1_GJ_BuBanJing As C1.Win.C1Command.C1Command
    Friend WithEvents tbarFangDa As System.Windows.Forms.ToolBarButton
    Friend WithEvents C1CommandLink19 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink18 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1_GJ_ZhiZuoJing As C1.Win.C1Command.C1Command
    Friend WithEvents C1_GJ_MaDenJing As C1.Win.C1Command.C1Command
    Friend WithEvents C1_GJ_FenBuJing As C1.Win.C1Command.C1Command
    Friend WithEvents C1_DelGangJin As C1.Win.C1Command.C1Command
    Friend WithEvents C1_BZ_Board As C1.Win.C1Command.C1Command
    Friend WithEvents C1Command2 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink17 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tbarSuoXiao As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbarNone As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarOp As System.Windows.Forms.ToolBar
    Friend WithEvents tbarFill As System.Windows.Forms.ToolBarButton

    #End Region

    '当前绘画类型
    Dim SelDrawType As iHuaTuType
    '操作对象声明
    Private clsCreateLine As New cls_CreateLine
    ''' <summary>
    ''' Each helper is created with As New, once per control instance. Whatever state it holds lasts
    ''' as long as the control and is never shared between two BoardControl instances.
    ''' </summary>
    Private clsCreatePolygon As New cls_CreatePolygon
    Private clsCreateRectangle As New cls_CreateRectangle
    Private clsCreateCircle As New cls_CreateCircle
    Private clsCreateArc As New cls_CreateArc
    Private clsCreateArc2 As New cls_CreateArc2P
    Private clsCreateArc3 As New cls_CreateArc3P
    Private clsDelZhouXian As New cls_DelZhouXian
    Private clsDelAux As New cls_DelAux
    Private clsDelGangJin As New cls_DelGangJin
    Private clsCreateZW As New cls_CreateZhouWang
    Private clsCreateZZ As New cls_CreateZhiZhuo
    Private clsCreateRectHollow As New cls_CreateRectHollow
    Private clsCreateCirlceHollow As New cls_CreateCirlceHollow
    Private clsCreateBuBanJin As New cls_CreateBuBanJin
    Private clsCreateZhiZuoJin As New cls_CreateZhiZuoJin
    Private clsCreateMaDengJin As New cls_CreateMaDengJin
    Private clsCreateBoard As New cls_CreateBoard
    Private clsGangJinXiaoHe As New cls_GangJinXiaoHe
    ''' <summary>
    ''' Unlike the Private helpers, clsBase is Public, so code that holds a BoardControl can read or
    ''' replace it directly.
    ''' </summary>
    Public clsBase As New cls_Base
    ''' <summary>
    ''' A pair of Single coordinates kept between calls. Both are 0 until something assigns them.
    ''' </summary>
    Private sngPrveX As Single
    Private sngPrveY As Single
    ''' <summary>
    ''' These WithEvents controls are declared outside the designer region but follow the same rule:
    ''' handlers bound with Handles follow the field.
    ''' </summary>
    Friend WithEvents C1_BZ_Del As C1.Win.C1Command.C1Command
    Friend WithEvents txtLen As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Callers subscribe with AddHandler or a WithEvents field. If RaiseEvent runs with no
    ''' subscribers, nothing happens and no exception is thrown.
    ''' </summary>
    Public Event clk_CountSteel As clk_CountSteelEventHandler
    ''' <summary>
    ''' Panel paired with text boxes and labels, used to group them.
    ''' </summary>
    Friend WithEvents pLen As System.Windows.Forms.Panel
    Friend WithEvents txtJD As System.Windows.Forms.TextBox
    Friend WithEvents LabLenBj As System.Windows.Forms.Label
    Friend WithEvents C1_BZ_BoardZhiZhuo As C1.Win.C1Command.C1Command
    Friend WithEvents C1_BZ_JuXingDongKou As C1.Win.C1Command.C1Command
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents C1_BZ_YuanXingDongKou As C1.Win.C1Command.C1Command
    Friend WithEvents C1_DelZhouXian As C1.Win.C1Command.C1Command
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents labLenJD As System.Windows.Forms.Label
    ''' <summary>
    ''' Standard ComboBox. Its selection changes raise events that can be handled through this
    ''' WithEvents field.
    ''' </summary>
    Friend WithEvents cmboxBiLiChi As System.Windows.Forms.ComboBox
    Friend WithEvents tbarShowLab As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbarShowBuBanJin As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbarShowZhiZhuoJin As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbarShowMaDenJin As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbarShowBoard As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbarShowFenBuJin As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Panel and label pair, declared WithEvents like the other controls.
    ''' </summary>
    Friend WithEvents pZhouXian As System.Windows.Forms.Panel
    Friend WithEvents lbZhouXian As System.Windows.Forms.Label
    Friend WithEvents C1CommandLink15 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Toolbar buttons belong to ToolBarOp. A click raises the ToolBar's ButtonClick event, not an
    ''' event on the button itself, so handlers compare e.Button against these fields.
    ''' </summary>
    Friend WithEvents tbarCountHome As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbarCanShuSet As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbarCountGJ As System.Windows.Forms.ToolBarButton
    Friend WithEvents labTS As System.Windows.Forms.Label
    Friend WithEvents tbarGangJinXiaoHe As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbarOut As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbarInput As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' The C1OutBar hosts C1OutPage pages, and each page can hold a C1ToolBar. The C1CommandHolder
    ''' owns the C1Command objects those toolbars link to.
    ''' </summary>
    Friend WithEvents C1OutBar1 As C1.Win.C1Command.C1OutBar
    Friend WithEvents CPgZhouWang As C1.Win.C1Command.C1OutPage
    Friend WithEvents C1ToolBar1 As C1.Win.C1Command.C1ToolBar
    Friend WithEvents C1OutPage2 As C1.Win.C1Command.C1OutPage
    Friend WithEvents C1CommandLink16 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1ToolBar3 As C1.Win.C1Command.C1ToolBar
    Friend WithEvents C1OutPage1 As C1.Win.C1Command.C1OutPage
    Friend WithEvents C1CommandLink1 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' The commands above depend on this holder to exist as a group. Replacing it would detach
    ''' them.
    ''' </summary>
    Friend WithEvents c1commdZhouWang As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents C1CommandLink2 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink3 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink4 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink5 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink6 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink7 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink8 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink9 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink14 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink13 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink20 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink10 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents C1CommandLink11 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1ToolBar2 As C1.Win.C1Command.C1ToolBar
    Friend WithEvents C1CommandLink12 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' Position and total-length text boxes with their panel. They are plain WinForms controls, so
    ''' their Text is an unvalidated string.
    ''' </summary>
    Friend WithEvents txtPos As System.Windows.Forms.TextBox
    Friend WithEvents Ppos As System.Windows.Forms.Panel
    Friend WithEvents txtTotalLen As System.Windows.Forms.TextBox


End Class
