Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        InitializeComponentPart1()
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart1()
        Me.ctlLevelL6 = New SteelProject.SteelControl
        Me.ctlLevelL5 = New SteelProject.SteelControl
        Me.ctlLevelL4 = New SteelProject.SteelControl
        Me.txtLevelLBound1 = New System.Windows.Forms.TextBox
        Me.txtLevelLBound2 = New System.Windows.Forms.TextBox
        Me.txtLevelLBound3 = New System.Windows.Forms.TextBox
        Me.txtLevelLSteel1 = New System.Windows.Forms.TextBox
        Me.txtLevelLSteel3 = New System.Windows.Forms.TextBox
        Me.txtLevelLSteel2 = New System.Windows.Forms.TextBox
        Me.txtLevelLCode3 = New System.Windows.Forms.TextBox
        Me.txtLevelLCode2 = New System.Windows.Forms.TextBox
        Me.txtLevelLCode1 = New System.Windows.Forms.TextBox
        Me.ctlLevelL3 = New SteelProject.SteelControl
        Me.ctlLevelL2 = New SteelProject.SteelControl
        Me.ctlLevelL1 = New SteelProject.SteelControl
        Me.txtLevelRBound7 = New System.Windows.Forms.TextBox
        Me.txtLevelRBound8 = New System.Windows.Forms.TextBox
        Me.txtLevelRBound9 = New System.Windows.Forms.TextBox
        Me.txtLevelRSteel7 = New System.Windows.Forms.TextBox
        Me.txtLevelRSteel9 = New System.Windows.Forms.TextBox
        Me.txtLevelRSteel8 = New System.Windows.Forms.TextBox
        Me.txtLevelRCode9 = New System.Windows.Forms.TextBox
        Me.txtLevelRCode8 = New System.Windows.Forms.TextBox
        Me.txtLevelRCode7 = New System.Windows.Forms.TextBox
        Me.ctlLevelR9 = New SteelProject.SteelControl
        Me.ctlLevelR8 = New SteelProject.SteelControl
        Me.ctlLevelR7 = New SteelProject.SteelControl
        Me.txtLevelRBound4 = New System.Windows.Forms.TextBox
        Me.txtLevelRBound5 = New System.Windows.Forms.TextBox
        Me.txtLevelRBound6 = New System.Windows.Forms.TextBox
        Me.txtLevelRSteel4 = New System.Windows.Forms.TextBox
        Me.txtLevelRSteel6 = New System.Windows.Forms.TextBox
        Me.txtLevelRSteel5 = New System.Windows.Forms.TextBox
        Me.txtLevelRCode6 = New System.Windows.Forms.TextBox
        Me.txtLevelRCode5 = New System.Windows.Forms.TextBox
        Me.txtLevelRCode4 = New System.Windows.Forms.TextBox
        Me.ctlLevelR6 = New SteelProject.SteelControl
        Me.ctlLevelR5 = New SteelProject.SteelControl
        Me.ctlLevelR4 = New SteelProject.SteelControl
        Me.txtLevelRBound1 = New System.Windows.Forms.TextBox
        Me.txtLevelRBound2 = New System.Windows.Forms.TextBox
        Me.txtLevelRBound3 = New System.Windows.Forms.TextBox
        Me.txtLevelRSteel1 = New System.Windows.Forms.TextBox
        Me.txtLevelRSteel3 = New System.Windows.Forms.TextBox
        Me.txtLevelRSteel2 = New System.Windows.Forms.TextBox
        Me.txtLevelRCode3 = New System.Windows.Forms.TextBox
        Me.txtLevelRCode2 = New System.Windows.Forms.TextBox
        Me.txtLevelRCode1 = New System.Windows.Forms.TextBox
        Me.ctlLevelR3 = New SteelProject.SteelControl
        Me.ctlLevelR2 = New SteelProject.SteelControl
        Me.ctlLevelR1 = New SteelProject.SteelControl
        Me.txtLengthwaysBound7 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBound8 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBound9 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteel7 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteel9 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteel8 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCode9 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCode8 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCode7 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBound4 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBound5 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBound6 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteel4 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteel6 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteel5 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCode6 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCode5 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCode4 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBound1 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBound2 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBound3 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteel1 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteel3 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteel2 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCode3 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCode2 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCode1 = New System.Windows.Forms.TextBox
        Me.ctlLengthways9 = New SteelProject.SteelControl
        Me.ctlLengthways8 = New SteelProject.SteelControl
        Me.ctlLengthways7 = New SteelProject.SteelControl
        Me.ctlLengthways6 = New SteelProject.SteelControl
        Me.ctlLengthways5 = New SteelProject.SteelControl
        Me.ctlLengthways4 = New SteelProject.SteelControl
        Me.ctlLengthways3 = New SteelProject.SteelControl
        Me.ctlLengthways2 = New SteelProject.SteelControl
        Me.ctlLengthways1 = New SteelProject.SteelControl
        Me.ctlLengthwaysT9 = New SteelProject.SteelControl
        Me.ctlLengthwaysT8 = New SteelProject.SteelControl
        Me.ctlLengthwaysT7 = New SteelProject.SteelControl
        Me.ctlLengthwaysT6 = New SteelProject.SteelControl
        Me.ctlLengthwaysT5 = New SteelProject.SteelControl
        Me.ctlLengthwaysT4 = New SteelProject.SteelControl
        Me.ctlLengthwaysT3 = New SteelProject.SteelControl
        Me.ctlLengthwaysT2 = New SteelProject.SteelControl
        Me.ctlLengthwaysT1 = New SteelProject.SteelControl
        Me.ctlLengthwaysD6 = New SteelProject.SteelControl
        Me.ctlLengthwaysD5 = New SteelProject.SteelControl
        Me.ctlLengthwaysD4 = New SteelProject.SteelControl
        Me.ctlLengthwaysD3 = New SteelProject.SteelControl
        Me.ctlLengthwaysD2 = New SteelProject.SteelControl
        Me.ctlLengthwaysD1 = New SteelProject.SteelControl
        Me.txtLengthwaysSteelT7 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteelT9 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteelT8 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCodeT9 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCodeT8 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCodeT7 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteelT4 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteelT6 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteelT5 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCodeT6 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCodeT5 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCodeT4 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteelT1 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteelT3 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteelT2 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCodeT3 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCodeT2 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCodeT1 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteelD7 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteelD9 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteelD8 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCodeD9 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCodeD8 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCodeD7 = New System.Windows.Forms.TextBox
        Me.ctlLengthwaysD9 = New SteelProject.SteelControl
        Me.ctlLengthwaysD8 = New SteelProject.SteelControl
        Me.ctlLengthwaysD7 = New SteelProject.SteelControl
        Me.txtLengthwaysSteelD4 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteelD6 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteelD5 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCodeD6 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCodeD5 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCodeD4 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteelD1 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteelD3 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysSteelD2 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCodeD3 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCodeD2 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysCodeD1 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBoundT7 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBoundT8 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBoundT9 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBoundT4 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBoundT5 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBoundT6 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBoundT1 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBoundT2 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBoundT3 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBoundD7 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBoundD8 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBoundD9 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBoundD4 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBoundD5 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBoundD6 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBoundD1 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBoundD2 = New System.Windows.Forms.TextBox
        Me.txtLengthwaysBoundD3 = New System.Windows.Forms.TextBox
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.labLevel1 = New System.Windows.Forms.Label
        Me.labLevel9 = New System.Windows.Forms.Label
        Me.labLevel8 = New System.Windows.Forms.Label
        Me.labLevel7 = New System.Windows.Forms.Label
        Me.labLevel6 = New System.Windows.Forms.Label
        Me.labLevel5 = New System.Windows.Forms.Label
        Me.labLevel4 = New System.Windows.Forms.Label
        Me.labLevel3 = New System.Windows.Forms.Label
        Me.labLevel2 = New System.Windows.Forms.Label
        Me.labLengthways9 = New System.Windows.Forms.Label
        Me.labLengthways8 = New System.Windows.Forms.Label
        Me.labLengthways7 = New System.Windows.Forms.Label
        Me.labLengthways6 = New System.Windows.Forms.Label
        Me.labLengthways5 = New System.Windows.Forms.Label
        Me.labLengthways4 = New System.Windows.Forms.Label
        Me.labLengthways3 = New System.Windows.Forms.Label
        Me.labLengthways2 = New System.Windows.Forms.Label
        Me.labLengthways1 = New System.Windows.Forms.Label
        Me.labLengthwaysT9 = New System.Windows.Forms.Label
        Me.labLengthwaysT8 = New System.Windows.Forms.Label
        Me.labLengthwaysT7 = New System.Windows.Forms.Label
        Me.labLengthwaysT6 = New System.Windows.Forms.Label
        Me.labLengthwaysT5 = New System.Windows.Forms.Label
        Me.labLengthwaysT4 = New System.Windows.Forms.Label
        Me.labLengthwaysT3 = New System.Windows.Forms.Label
        Me.labLengthwaysT2 = New System.Windows.Forms.Label
        Me.labLengthwaysT1 = New System.Windows.Forms.Label
        Me.labLevelL9 = New System.Windows.Forms.Label
        Me.labLevelL8 = New System.Windows.Forms.Label
        Me.labLevelL7 = New System.Windows.Forms.Label
        Me.labLevelL6 = New System.Windows.Forms.Label
        Me.labLevelL5 = New System.Windows.Forms.Label
        Me.labLevelL4 = New System.Windows.Forms.Label
        Me.labLevelL3 = New System.Windows.Forms.Label
        Me.labLevelL2 = New System.Windows.Forms.Label
        Me.labLevelL1 = New System.Windows.Forms.Label
        Me.labLevelR9 = New System.Windows.Forms.Label
        Me.labLevelR8 = New System.Windows.Forms.Label
        Me.labLevelR7 = New System.Windows.Forms.Label
        Me.labLevelR6 = New System.Windows.Forms.Label
        Me.labLevelR5 = New System.Windows.Forms.Label
        Me.labLevelR4 = New System.Windows.Forms.Label
        Me.labLevelR3 = New System.Windows.Forms.Label
        Me.labLevelR2 = New System.Windows.Forms.Label
        Me.labLevelR1 = New System.Windows.Forms.Label
        Me.labLengthwaysD9 = New System.Windows.Forms.Label
        Me.labLengthwaysD8 = New System.Windows.Forms.Label
        Me.labLengthwaysD7 = New System.Windows.Forms.Label
        Me.labLengthwaysD6 = New System.Windows.Forms.Label
        Me.labLengthwaysD5 = New System.Windows.Forms.Label
        Me.labLengthwaysD4 = New System.Windows.Forms.Label
        Me.labLengthwaysD3 = New System.Windows.Forms.Label
        Me.labLengthwaysD2 = New System.Windows.Forms.Label
        Me.labLengthwaysD1 = New System.Windows.Forms.Label
        Me.ctlLevel8 = New SteelProject.SteelControl
        Me.ctlLevel7 = New SteelProject.SteelControl
        Me.txtLevelSteel1 = New System.Windows.Forms.TextBox
        Me.txtLevelSteel3 = New System.Windows.Forms.TextBox
        Me.txtLevelSteel2 = New System.Windows.Forms.TextBox
        Me.txtLevelBound3 = New System.Windows.Forms.TextBox
        Me.txtLevelBound2 = New System.Windows.Forms.TextBox
        Me.txtLevelBound1 = New System.Windows.Forms.TextBox
        Me.txtLevelBound4 = New System.Windows.Forms.TextBox
        Me.txtLevelBound5 = New System.Windows.Forms.TextBox
        Me.txtLevelBound6 = New System.Windows.Forms.TextBox
        Me.txtLevelSteel4 = New System.Windows.Forms.TextBox
        Me.txtLevelSteel6 = New System.Windows.Forms.TextBox
        Me.txtLevelSteel5 = New System.Windows.Forms.TextBox
        Me.txtLevelBound7 = New System.Windows.Forms.TextBox
        Me.txtLevelBound8 = New System.Windows.Forms.TextBox
        Me.txtLevelBound9 = New System.Windows.Forms.TextBox
        Me.txtLevelSteel7 = New System.Windows.Forms.TextBox
        Me.txtLevelSteel9 = New System.Windows.Forms.TextBox
        Me.txtLevelSteel8 = New System.Windows.Forms.TextBox
        Me.txtLevelLBound7 = New System.Windows.Forms.TextBox
        Me.txtLevelLBound8 = New System.Windows.Forms.TextBox
        Me.txtLevelLBound9 = New System.Windows.Forms.TextBox
        Me.txtLevelLSteel7 = New System.Windows.Forms.TextBox
        Me.txtLevelLSteel9 = New System.Windows.Forms.TextBox
        Me.txtLevelLSteel8 = New System.Windows.Forms.TextBox
        Me.txtLevelLCode9 = New System.Windows.Forms.TextBox
        Me.txtLevelLCode8 = New System.Windows.Forms.TextBox
        Me.txtLevelLCode7 = New System.Windows.Forms.TextBox
        Me.ctlLevelL9 = New SteelProject.SteelControl
        Me.ctlLevelL8 = New SteelProject.SteelControl
        Me.ctlLevelL7 = New SteelProject.SteelControl
        Me.txtLevelLBound4 = New System.Windows.Forms.TextBox
        Me.txtLevelLBound5 = New System.Windows.Forms.TextBox
        Me.txtLevelLBound6 = New System.Windows.Forms.TextBox
        Me.txtLevelLSteel4 = New System.Windows.Forms.TextBox
        Me.txtLevelLSteel6 = New System.Windows.Forms.TextBox
        Me.txtLevelLSteel5 = New System.Windows.Forms.TextBox
        Me.txtLevelLCode6 = New System.Windows.Forms.TextBox
        Me.txtLevelLCode5 = New System.Windows.Forms.TextBox
        Me.txtLevelLCode4 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.CtlCompEdit = New CompEditControl.ctlCompEdit
        Me.Label15 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.butCountHook = New System.Windows.Forms.Button
        Me.butSelHookLib = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.Label134 = New System.Windows.Forms.Label
        Me.Label135 = New System.Windows.Forms.Label
        Me.Label136 = New System.Windows.Forms.Label
        Me.Label137 = New System.Windows.Forms.Label
        Me.Label138 = New System.Windows.Forms.Label
        Me.Label139 = New System.Windows.Forms.Label
        Me.Label143 = New System.Windows.Forms.Label
        Me.Label144 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.Label76 = New System.Windows.Forms.Label
        Me.Label77 = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.Label79 = New System.Windows.Forms.Label
        Me.Label83 = New System.Windows.Forms.Label
        Me.Label84 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label85 = New System.Windows.Forms.Label
        Me.ButCancel = New System.Windows.Forms.Button
        Me.Label86 = New System.Windows.Forms.Label
        Me.butOk = New System.Windows.Forms.Button
        Me.Label87 = New System.Windows.Forms.Label
        Me.Label88 = New System.Windows.Forms.Label
        Me.Label92 = New System.Windows.Forms.Label
        Me.Label93 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label94 = New System.Windows.Forms.Label
        Me.Label95 = New System.Windows.Forms.Label
        Me.Label96 = New System.Windows.Forms.Label
        Me.Label97 = New System.Windows.Forms.Label
        Me.Label101 = New System.Windows.Forms.Label
        Me.Label102 = New System.Windows.Forms.Label
        Me.Label103 = New System.Windows.Forms.Label
        Me.Label104 = New System.Windows.Forms.Label
        Me.Label105 = New System.Windows.Forms.Label
        Me.Label106 = New System.Windows.Forms.Label
        Me.Label110 = New System.Windows.Forms.Label
        Me.Label111 = New System.Windows.Forms.Label
        Me.Label112 = New System.Windows.Forms.Label
        Me.Label113 = New System.Windows.Forms.Label
        Me.Label114 = New System.Windows.Forms.Label
        Me.Label115 = New System.Windows.Forms.Label
        Me.Label119 = New System.Windows.Forms.Label
        Me.Label120 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label121 = New System.Windows.Forms.Label
        Me.Label122 = New System.Windows.Forms.Label
        Me.Label123 = New System.Windows.Forms.Label
        Me.Label124 = New System.Windows.Forms.Label
        Me.Label128 = New System.Windows.Forms.Label
        Me.Label129 = New System.Windows.Forms.Label
        Me.Label130 = New System.Windows.Forms.Label
        Me.Label131 = New System.Windows.Forms.Label
        Me.Label132 = New System.Windows.Forms.Label
        Me.Label145 = New System.Windows.Forms.Label
        Me.Label149 = New System.Windows.Forms.Label
        Me.Label150 = New System.Windows.Forms.Label
        Me.Label151 = New System.Windows.Forms.Label
        Me.Label152 = New System.Windows.Forms.Label
        Me.Label153 = New System.Windows.Forms.Label
        Me.Label154 = New System.Windows.Forms.Label
        Me.Label158 = New System.Windows.Forms.Label
        Me.Label159 = New System.Windows.Forms.Label
        Me.txtLevelCode3 = New System.Windows.Forms.TextBox
        Me.txtLevelCode2 = New System.Windows.Forms.TextBox
        Me.txtLevelCode1 = New System.Windows.Forms.TextBox
        Me.ctlLevel3 = New SteelProject.SteelControl
        Me.ctlLevel2 = New SteelProject.SteelControl
        Me.ctlLevel1 = New SteelProject.SteelControl
        Me.txtLevelCode6 = New System.Windows.Forms.TextBox
        Me.txtLevelCode5 = New System.Windows.Forms.TextBox
        Me.txtLevelCode4 = New System.Windows.Forms.TextBox
        Me.ctlLevel6 = New SteelProject.SteelControl
        Me.ctlLevel5 = New SteelProject.SteelControl
        Me.ctlLevel4 = New SteelProject.SteelControl
        Me.txtLevelCode9 = New System.Windows.Forms.TextBox
        Me.txtLevelCode8 = New System.Windows.Forms.TextBox
        Me.txtLevelCode7 = New System.Windows.Forms.TextBox
        Me.ctlLevel9 = New SteelProject.SteelControl
        Me.cfgSectLib = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Lab = New System.Windows.Forms.Label
        CType(Me.cfgSectLib, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'cfgSectLib
        '
        Me.cfgSectLib.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.cfgSectLib.ColumnInfo = "10,1,0,0,0,0,Columns:"
        Me.cfgSectLib.Dock = System.Windows.Forms.DockStyle.Left
        Me.cfgSectLib.ForeColor = System.Drawing.SystemColors.Info
        Me.cfgSectLib.Location = New System.Drawing.Point(0, 0)
        Me.cfgSectLib.Name = "cfgSectLib"
        Me.cfgSectLib.Size = New System.Drawing.Size(200, 632)
        Me.cfgSectLib.TabIndex = 1
        '
        'CtlCompEdit
        '
        Me.CtlCompEdit.BackColor = System.Drawing.SystemColors.Control
        Me.CtlCompEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlCompEdit.Location = New System.Drawing.Point(204, 0)
        Me.CtlCompEdit.Name = "CtlCompEdit"
        Me.CtlCompEdit.Size = New System.Drawing.Size(518, 276)
        Me.CtlCompEdit.TabIndex = 6
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.butCountHook)
        Me.Panel2.Controls.Add(Me.butSelHookLib)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(722, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(24, 276)
        Me.Panel2.TabIndex = 7
        '
        'butSelHookLib
        '
        Me.butSelHookLib.Location = New System.Drawing.Point(0, 0)
        Me.butSelHookLib.Name = "butSelHookLib"
        Me.butSelHookLib.Size = New System.Drawing.Size(24, 128)
        Me.butSelHookLib.TabIndex = 5
        Me.butSelHookLib.Text = "选择截面"
        '
        'butCountHook
        '
        Me.butCountHook.Location = New System.Drawing.Point(0, 128)
        Me.butCountHook.Name = "butCountHook"
        Me.butCountHook.Size = New System.Drawing.Size(24, 96)
        Me.butCountHook.TabIndex = 4
        Me.butCountHook.Text = "计算"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButCancel)
        Me.Panel1.Controls.Add(Me.Lab)
        Me.Panel1.Controls.Add(Me.butOk)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(204, 600)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(542, 32)
        Me.Panel1.TabIndex = 8
        '
        'Lab
        '
        Me.Lab.Location = New System.Drawing.Point(8, 8)
        Me.Lab.Name = "Lab"
        Me.Lab.Size = New System.Drawing.Size(384, 24)
        Me.Lab.TabIndex = 1
        '
        'butOk
        '
        Me.butOk.Location = New System.Drawing.Point(406, 5)
        Me.butOk.Name = "butOk"
        Me.butOk.Size = New System.Drawing.Size(64, 24)
        Me.butOk.TabIndex = 0
        Me.butOk.Text = "确定"
        '
        'ButCancel
        '
        Me.ButCancel.Location = New System.Drawing.Point(474, 5)
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.Size = New System.Drawing.Size(64, 24)
        Me.ButCancel.TabIndex = 2
        Me.ButCancel.Text = "取消"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabControl1.Location = New System.Drawing.Point(204, 280)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(542, 320)
        Me.TabControl1.TabIndex = 9
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(534, 295)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "水平通长筋"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtLevelBound7)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtLevelBound8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtLevelBound9)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtLevelSteel7)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtLevelSteel9)
        Me.GroupBox1.Controls.Add(Me.txtLevelSteel8)
        Me.GroupBox1.Controls.Add(Me.txtLevelCode9)
        Me.GroupBox1.Controls.Add(Me.labLevel9)
        Me.GroupBox1.Controls.Add(Me.txtLevelCode8)
        Me.GroupBox1.Controls.Add(Me.labLevel8)
        Me.GroupBox1.Controls.Add(Me.txtLevelCode7)
        Me.GroupBox1.Controls.Add(Me.labLevel7)
        Me.GroupBox1.Controls.Add(Me.ctlLevel9)
        Me.GroupBox1.Controls.Add(Me.ctlLevel8)
        Me.GroupBox1.Controls.Add(Me.ctlLevel7)
        Me.GroupBox1.Controls.Add(Me.Label143)
        Me.GroupBox1.Controls.Add(Me.Label144)
        Me.GroupBox1.Controls.Add(Me.txtLevelBound4)
        Me.GroupBox1.Controls.Add(Me.Label137)
        Me.GroupBox1.Controls.Add(Me.txtLevelBound5)
        Me.GroupBox1.Controls.Add(Me.Label138)
        Me.GroupBox1.Controls.Add(Me.txtLevelBound6)
        Me.GroupBox1.Controls.Add(Me.Label139)
        Me.GroupBox1.Controls.Add(Me.txtLevelSteel4)
        Me.GroupBox1.Controls.Add(Me.Label136)
        Me.GroupBox1.Controls.Add(Me.txtLevelSteel6)
        Me.GroupBox1.Controls.Add(Me.txtLevelSteel5)
        Me.GroupBox1.Controls.Add(Me.txtLevelCode6)
        Me.GroupBox1.Controls.Add(Me.labLevel6)
        Me.GroupBox1.Controls.Add(Me.txtLevelCode5)
        Me.GroupBox1.Controls.Add(Me.labLevel5)
        Me.GroupBox1.Controls.Add(Me.txtLevelCode4)
        Me.GroupBox1.Controls.Add(Me.labLevel4)
        Me.GroupBox1.Controls.Add(Me.ctlLevel6)
        Me.GroupBox1.Controls.Add(Me.ctlLevel5)
        Me.GroupBox1.Controls.Add(Me.ctlLevel4)
        Me.GroupBox1.Controls.Add(Me.Label134)
        Me.GroupBox1.Controls.Add(Me.Label135)
        Me.GroupBox1.Controls.Add(Me.txtLevelBound1)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtLevelBound2)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtLevelBound3)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtLevelSteel1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtLevelSteel3)
        Me.GroupBox1.Controls.Add(Me.txtLevelSteel2)
        Me.GroupBox1.Controls.Add(Me.txtLevelCode3)
        Me.GroupBox1.Controls.Add(Me.labLevel3)
        Me.GroupBox1.Controls.Add(Me.txtLevelCode2)
        Me.GroupBox1.Controls.Add(Me.labLevel2)
        Me.GroupBox1.Controls.Add(Me.txtLevelCode1)
        Me.GroupBox1.Controls.Add(Me.labLevel1)
        Me.GroupBox1.Controls.Add(Me.ctlLevel3)
        Me.GroupBox1.Controls.Add(Me.ctlLevel2)
        Me.GroupBox1.Controls.Add(Me.ctlLevel1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(534, 295)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'ctlLevel7
        '
        Me.ctlLevel7.Location = New System.Drawing.Point(5, 200)
        Me.ctlLevel7.Name = "ctlLevel7"
        Me.ctlLevel7.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevel7.TabIndex = 99
        Me.ctlLevel7.Tag = "7"
        '
        'ctlLevel8
        '
        Me.ctlLevel8.Location = New System.Drawing.Point(184, 200)
        Me.ctlLevel8.Name = "ctlLevel8"
        Me.ctlLevel8.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevel8.TabIndex = 100
        Me.ctlLevel8.Tag = "8"
        '
        'ctlLevel9
        '
        Me.ctlLevel9.Location = New System.Drawing.Point(363, 200)
        Me.ctlLevel9.Name = "ctlLevel9"
        Me.ctlLevel9.Size = New System.Drawing.Size(176, 72)
        Me.ctlLevel9.TabIndex = 101
        Me.ctlLevel9.Tag = "9"
        '
        'labLevel7
        '
        Me.labLevel7.BackColor = System.Drawing.Color.Black
        Me.labLevel7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevel7.ForeColor = System.Drawing.Color.Aqua
        Me.labLevel7.Location = New System.Drawing.Point(5, 256)
        Me.labLevel7.Name = "labLevel7"
        Me.labLevel7.Size = New System.Drawing.Size(60, 14)
        Me.labLevel7.TabIndex = 102
        Me.labLevel7.Text = "编号 ="
        '
        'labLevel8
        '
        Me.labLevel8.BackColor = System.Drawing.Color.Black
        Me.labLevel8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevel8.ForeColor = System.Drawing.Color.Aqua
        Me.labLevel8.Location = New System.Drawing.Point(185, 256)
        Me.labLevel8.Name = "labLevel8"
        Me.labLevel8.Size = New System.Drawing.Size(64, 14)
        Me.labLevel8.TabIndex = 104
        Me.labLevel8.Text = "编号 ="
        '
        'labLevel9
        '
        Me.labLevel9.BackColor = System.Drawing.Color.Black
        Me.labLevel9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labLevel9.ForeColor = System.Drawing.Color.Aqua
        Me.labLevel9.Location = New System.Drawing.Point(365, 256)
        Me.labLevel9.Name = "labLevel9"
        Me.labLevel9.Size = New System.Drawing.Size(56, 14)
        Me.labLevel9.TabIndex = 106
        Me.labLevel9.Text = "编号 ="
        '
        'txtLevelBound4
        '
        Me.txtLevelBound4.Location = New System.Drawing.Point(120, 176)
        Me.txtLevelBound4.Name = "txtLevelBound4"
        Me.txtLevelBound4.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelBound4.TabIndex = 97
        Me.txtLevelBound4.Tag = "4"
        Me.txtLevelBound4.Text = "TextBox3"
        '
        'txtLevelBound5
        '
        Me.txtLevelBound5.Location = New System.Drawing.Point(300, 176)
        Me.txtLevelBound5.Name = "txtLevelBound5"
        Me.txtLevelBound5.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelBound5.TabIndex = 95
        Me.txtLevelBound5.Tag = "5"
        Me.txtLevelBound5.Text = "TextBox3"
        '
        'txtLevelBound6
        '
        Me.txtLevelBound6.Location = New System.Drawing.Point(478, 176)
        Me.txtLevelBound6.Name = "txtLevelBound6"
        Me.txtLevelBound6.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelBound6.TabIndex = 93
        Me.txtLevelBound6.Tag = "6"
        Me.txtLevelBound6.Text = "TextBox3"
        '
        'txtLevelBound7
        '
        Me.txtLevelBound7.Location = New System.Drawing.Point(120, 272)
        Me.txtLevelBound7.Name = "txtLevelBound7"
        Me.txtLevelBound7.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelBound7.TabIndex = 118
        Me.txtLevelBound7.Tag = "7"
        Me.txtLevelBound7.Text = "TextBox3"
        '
        'txtLevelBound8
        '
        Me.txtLevelBound8.Location = New System.Drawing.Point(300, 272)
        Me.txtLevelBound8.Name = "txtLevelBound8"
        Me.txtLevelBound8.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelBound8.TabIndex = 116
        Me.txtLevelBound8.Tag = "8"
        Me.txtLevelBound8.Text = "TextBox3"
        '
        'txtLevelBound9
        '
        Me.txtLevelBound9.Location = New System.Drawing.Point(478, 272)
        Me.txtLevelBound9.Name = "txtLevelBound9"
        Me.txtLevelBound9.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelBound9.TabIndex = 114
        Me.txtLevelBound9.Tag = "9"
        Me.txtLevelBound9.Text = "TextBox3"
        '
        'txtLevelCode7
        '
        Me.txtLevelCode7.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelCode7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelCode7.ForeColor = System.Drawing.Color.Red
        Me.txtLevelCode7.Location = New System.Drawing.Point(49, 256)
        Me.txtLevelCode7.Name = "txtLevelCode7"
        Me.txtLevelCode7.Size = New System.Drawing.Size(88, 14)
        Me.txtLevelCode7.TabIndex = 103
        Me.txtLevelCode7.Tag = "7"
        Me.txtLevelCode7.Text = ""
        '
        'txtLevelCode8
        '
        Me.txtLevelCode8.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelCode8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelCode8.ForeColor = System.Drawing.Color.Red
        Me.txtLevelCode8.Location = New System.Drawing.Point(225, 256)
        Me.txtLevelCode8.Name = "txtLevelCode8"
        Me.txtLevelCode8.Size = New System.Drawing.Size(96, 14)
        Me.txtLevelCode8.TabIndex = 105
        Me.txtLevelCode8.Tag = "8"
        Me.txtLevelCode8.Text = ""
        '
        'txtLevelCode9
        '
        Me.txtLevelCode9.BackColor = System.Drawing.SystemColors.MenuText
        Me.txtLevelCode9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevelCode9.ForeColor = System.Drawing.Color.Red
        Me.txtLevelCode9.Location = New System.Drawing.Point(405, 256)
        Me.txtLevelCode9.Name = "txtLevelCode9"
        Me.txtLevelCode9.Size = New System.Drawing.Size(88, 14)
        Me.txtLevelCode9.TabIndex = 107
        Me.txtLevelCode9.Tag = "9"
        Me.txtLevelCode9.Text = ""
        '
        'txtLevelSteel4
        '
        Me.txtLevelSteel4.Location = New System.Drawing.Point(32, 176)
        Me.txtLevelSteel4.Name = "txtLevelSteel4"
        Me.txtLevelSteel4.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelSteel4.TabIndex = 87
        Me.txtLevelSteel4.Tag = "4"
        Me.txtLevelSteel4.Text = "TextBox1"
        '
        'txtLevelSteel6
        '
        Me.txtLevelSteel6.Location = New System.Drawing.Point(391, 176)
        Me.txtLevelSteel6.Name = "txtLevelSteel6"
        Me.txtLevelSteel6.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelSteel6.TabIndex = 89
        Me.txtLevelSteel6.Tag = "6"
        Me.txtLevelSteel6.Text = "TextBox3"
        '
        'txtLevelSteel7
        '
        Me.txtLevelSteel7.Location = New System.Drawing.Point(32, 272)
        Me.txtLevelSteel7.Name = "txtLevelSteel7"
        Me.txtLevelSteel7.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelSteel7.TabIndex = 108
        Me.txtLevelSteel7.Tag = "7"
        Me.txtLevelSteel7.Text = "TextBox1"
        '
        'txtLevelSteel8
        '
        Me.txtLevelSteel8.Location = New System.Drawing.Point(209, 272)
        Me.txtLevelSteel8.Name = "txtLevelSteel8"
        Me.txtLevelSteel8.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelSteel8.TabIndex = 109
        Me.txtLevelSteel8.Tag = "8"
        Me.txtLevelSteel8.Text = "TextBox2"
        '
        'txtLevelSteel9
        '
        Me.txtLevelSteel9.Location = New System.Drawing.Point(391, 272)
        Me.txtLevelSteel9.Name = "txtLevelSteel9"
        Me.txtLevelSteel9.Size = New System.Drawing.Size(62, 21)
        Me.txtLevelSteel9.TabIndex = 110
        Me.txtLevelSteel9.Tag = "9"
        Me.txtLevelSteel9.Text = "TextBox3"
        '
        'Label136
        '
        Me.Label136.Location = New System.Drawing.Point(4, 181)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(56, 16)
        Me.Label136.TabIndex = 90
        Me.Label136.Text = "类型"
        '
        'Label137
        '
        Me.Label137.Location = New System.Drawing.Point(94, 181)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(29, 16)
        Me.Label137.TabIndex = 98
        Me.Label137.Text = "范围"
        '
        'Label138
        '
        Me.Label138.Location = New System.Drawing.Point(272, 181)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(32, 16)
        Me.Label138.TabIndex = 96
        Me.Label138.Text = "范围"
        '
        'Label139
        '
        Me.Label139.Location = New System.Drawing.Point(452, 181)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(32, 16)
        Me.Label139.TabIndex = 94
        Me.Label139.Text = "范围"
        '
        'Label143
        '
        Me.Label143.Location = New System.Drawing.Point(183, 277)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(32, 16)
        Me.Label143.TabIndex = 112
        Me.Label143.Text = "类型"
        '
        'Label144
        '
        Me.Label144.Location = New System.Drawing.Point(363, 277)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(32, 16)
        Me.Label144.TabIndex = 113
        Me.Label144.Text = "类型"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 277)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 111
        Me.Label2.Text = "类型"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(94, 277)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 16)
        Me.Label3.TabIndex = 119
        Me.Label3.Text = "范围"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(272, 277)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 16)
        Me.Label6.TabIndex = 117
        Me.Label6.Text = "范围"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(452, 277)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 16)
        Me.Label10.TabIndex = 115
        Me.Label10.Text = "范围"
        '
        'txtLevelSteel5
        '
        Me.txtLevelSteel5.Location = New System.Drawing.Point(209, 176)
    End Sub


#End Region

End Class
