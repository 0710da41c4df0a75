' Declares the state and child controls of a wall-editing user control. It exposes a steel-count
' event, public path and wall fields, private fields for mouse dragging and the current span and
' edit selection, and eighteen integer display IDs grouped in threes. The constructor runs
' InitializeComponent, then creates the section library and binds it to CtlCompEdit, then records
' the assembly path. Child controls are Friend WithEvents fields, so Handles-based handlers follow
' whatever instance each field holds. Dispose releases the components container before the base
' class cleans up.
Imports SteelProject.SteelCount
Imports Microsoft.Win32
Imports CompEditControl

Partial Public Class WallControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Hosts subscribe with AddHandler or a WithEvents field of their own; the handler signature is
    ''' fixed by clk_CountSteelEventHandler, not by this class.
    ''' </summary>
    Public Event clk_CountSteel As clk_CountSteelEventHandler

    '文件目录
    Public sCurExeDir As String
    ''' <summary>
    ''' New never sets this field, so it stays Nothing until outside code assigns a cls_Wall to it.
    ''' </summary>
    Public clsWallInfor As cls_Wall

    ''' <summary>
    ''' Public Singles start at 0 and can be read or written by any holder of the control.
    ''' </summary>
    Public sngX As Single
    Public sngY As Single

    '移动功能
    Dim ClickE As System.Windows.Forms.MouseEventArgs
    ''' <summary>
    ''' Class-level Dim makes these private to the control; they start at 0 and False, and ClickE at
    ''' Nothing, until a mouse event stores into them.
    ''' </summary>
    Dim sngMoveX As Single
    Dim sngMoveY As Single
    ''' <summary>
    ''' Unlike the other move fields, this flag is Public, so code outside the control can read or
    ''' force the move state.
    ''' </summary>
    Public blnMove As Boolean
    ''' <summary>
    ''' The selected span and the edited span are kept in separate integers, so one can change
    ''' without the other; both start at 0.
    ''' </summary>
    Dim CurSelSpanID As Integer
    Dim CurEditSpanID As Integer
    ''' <summary>
    ''' Holds a CurSelEditType value; as an enum-typed field it defaults to the member whose
    ''' underlying value is 0.
    ''' </summary>
    Dim CurEditType As CurSelEditType

    ''' <summary>
    ''' Byte range limits this to 0 through 255, and any arithmetic that leaves that range throws
    ''' OverflowException under default checking.
    ''' </summary>
    Public byeChange As Byte


    ''' <summary>
    ''' Each group of three IDs shares its name and suffix with a trio of SteelControl fields below
    ''' (ctlSteelLevel1 to 3, and likewise for the L, R, Lengthways, D and T groups), giving
    ''' eighteen of each.
    ''' </summary>
    Dim CurShowLevelID1 As Integer
    Dim CurShowLevelID2 As Integer
    Dim CurShowLevelID3 As Integer

    Dim CurShowLevelLID1 As Integer
    Dim CurShowLevelLID2 As Integer
    Dim CurShowLevelLID3 As Integer

    Dim CurShowLevelRID1 As Integer
    Dim CurShowLevelRID2 As Integer
    Dim CurShowLevelRID3 As Integer

    ''' <summary>
    ''' The Lengthways trio and the D and T trios below follow the same 1-to-3 numbering as their
    ''' ctlSteelLengthways, ctlSteelLengthwaysD and ctlSteelLengthwaysT counterparts.
    ''' </summary>
    Dim CurShowLengthwaysID1 As Integer
    Dim CurShowLengthwaysID2 As Integer
    Dim CurShowLengthwaysID3 As Integer


    Dim CurShowLengthwaysDID1 As Integer
    Dim CurShowLengthwaysDID2 As Integer
    Dim CurShowLengthwaysDID3 As Integer
    Dim CurShowLengthwaysTID1 As Integer
    Dim CurShowLengthwaysTID2 As Integer
    Dim CurShowLengthwaysTID3 As Integer


    ''' <summary>
    ''' Private; New makes it and hands it CtlCompEdit.
    ''' </summary>
    Dim clsSectLib As cls_SectLib

    ''' <summary>
    ''' Dispose releases this container. It is the only place shown that reads the field, so
    ''' components placed in it are freed together with the control.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The order matters: per the comment below, CtlCompEdit is created inside InitializeComponent,
    ''' so calling SetCtlCompEdit earlier would pass the library a control that does not yet exist.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' CtlCompEdit is made in InitializeComponent; the section library draws into it.
        clsSectLib = New cls_SectLib
        clsSectLib.SetCtlCompEdit(CtlCompEdit)
        ' Assembly.Location returns the full path of the assembly file with the file name
        ' included, so a folder path needs System.IO.Path.GetDirectoryName applied to this value.
        sCurExeDir = System.Reflection.Assembly.GetExecutingAssembly().Location
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so Dispose is not called on a Nothing container. When disposing
        ' is False, as on the finalizer path, managed children are left alone.
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        ' Runs on both paths so the base UserControl always releases its window handle and its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Friend keeps these fields visible within the assembly only. Because a WithEvents field
    ''' detaches handlers from its old object and attaches them to the new one on assignment,
    ''' swapping an instance keeps Handles clauses working.
    ''' </summary>
    Friend WithEvents txtLengthwaysSteel As System.Windows.Forms.TextBox
    Friend WithEvents CountBoardLevelSteel As System.Windows.Forms.CheckBox
    Friend WithEvents ComBoxDJNum As System.Windows.Forms.ComboBox
    Friend WithEvents txtEditWall As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents ctlTabWall As System.Windows.Forms.TabControl
    Friend WithEvents ShowLevelSteel As System.Windows.Forms.CheckBox
    Friend WithEvents txtTopAnchorLen As System.Windows.Forms.TextBox
    Friend WithEvents ShowLengthwaysSteel As System.Windows.Forms.CheckBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtHideBeamH As System.Windows.Forms.TextBox
    Friend WithEvents txtSteelLevelR2 As System.Windows.Forms.TextBox
    Friend WithEvents txtBaseAnchorLen As System.Windows.Forms.TextBox
    Friend WithEvents txtTopBoardDeep As System.Windows.Forms.TextBox
    ''' <summary>
    ''' SteelControl instances come from SteelProject and pair by name with the CurShow ID trios
    ''' declared above.
    ''' </summary>
    Friend WithEvents ctlSteelLengthways2 As SteelProject.SteelControl
    Friend WithEvents ctlSteelLengthways1 As SteelProject.SteelControl
    Friend WithEvents ctlSteelLengthwaysD3 As SteelProject.SteelControl
    Friend WithEvents ctlSteelLengthwaysD2 As SteelProject.SteelControl
    Friend WithEvents ctlSteelLengthwaysD1 As SteelProject.SteelControl
    Friend WithEvents txtDownBoardDeep As System.Windows.Forms.TextBox
    Friend WithEvents txtSteelLevelR3 As System.Windows.Forms.TextBox
    Friend WithEvents ctlSteelLevelR3 As SteelProject.SteelControl
    Friend WithEvents ctlSteelLevelR2 As SteelProject.SteelControl
    Friend WithEvents txtSteellengthwaysT2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSteellengthways3 As System.Windows.Forms.TextBox
    Friend WithEvents txtSteellengthways2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpanLen As System.Windows.Forms.TextBox
    Friend WithEvents txtSteellengthwaysT3 As System.Windows.Forms.TextBox
    Friend WithEvents ctlSteelLevelR1 As SteelProject.SteelControl
    Friend WithEvents txtSteelLevelR1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSteelLevelL3 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' These items belong to the ContextMenu of Windows Forms; each MenuItem raises its own Click,
    ''' which is how menu commands reach handler code.
    ''' </summary>
    Friend WithEvents conMenDel As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The scroll bars raise Scroll and ValueChanged events independently of each other; their
    ''' Minimum, Maximum and Value bound any position derived from them.
    ''' </summary>
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents txtTopDaJieDis As System.Windows.Forms.TextBox
    Friend WithEvents txtTopDaJieLen As System.Windows.Forms.TextBox
    Friend WithEvents txtDownDaJieDis As System.Windows.Forms.TextBox
    Friend WithEvents txtDownDaJieLen As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents ComBoxDNode As System.Windows.Forms.ComboBox
    Friend WithEvents ComBoxTNode As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    ''' <summary>
    ''' The tab pages and the two TabControls here are separate fields, so code must address the
    ''' TabControl that actually owns a page when selecting it.
    ''' </summary>
    Friend WithEvents TabPageJH As System.Windows.Forms.TabPage
    Friend WithEvents conMenCopy As System.Windows.Forms.MenuItem
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents conMenShowAllData As System.Windows.Forms.MenuItem
    Friend WithEvents conMenCiCunSize As System.Windows.Forms.MenuItem
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents conMenDefSize As System.Windows.Forms.MenuItem
    Friend WithEvents conMeninit As System.Windows.Forms.MenuItem
    Friend WithEvents conMenReduce As System.Windows.Forms.MenuItem
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents conMenZoom As System.Windows.Forms.MenuItem
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents ConMenMovePic As System.Windows.Forms.MenuItem
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' Left-side level trio; with the R and plain Level trios this completes the nine level
    ''' SteelControls.
    ''' </summary>
    Friend WithEvents ctlSteelLevelL3 As SteelProject.SteelControl
    Friend WithEvents ctlSteelLevelL2 As SteelProject.SteelControl
    Friend WithEvents ctlSteelLevelL1 As SteelProject.SteelControl
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ctlSteelLengthways3 As SteelProject.SteelControl
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents ctlSteelLengthwaysT1 As SteelProject.SteelControl
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ctlSteelLengthwaysT2 As SteelProject.SteelControl
    Friend WithEvents txtSteelLevelL1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSteelLevelL2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSteelLevel3 As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ctlSteelLengthwaysT3 As SteelProject.SteelControl
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSteelLevel2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PromptLabel As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txtSteelLevel1 As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Plain level trio, declared out of numeric order; field order here has no effect on layout or
    ''' tab order, which InitializeComponent sets.
    ''' </summary>
    Friend WithEvents ctlSteelLevel1 As SteelProject.SteelControl
    Friend WithEvents ctlSteelLevel3 As SteelProject.SteelControl
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ctlSteelLevel2 As SteelProject.SteelControl
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
End Class
