' A Windows Forms user control that declares its designer-built parts (a tab control, text and
' combo boxes, scroll bars, a context menu, labels and two SteelControl instances), one public
' event, and the state it keeps for drawing position, mouse movement, span selection and the two
' displayed hooks. Field initializers run before the constructor body. So the column data object
' and the hook library already exist when the constructor calls InitializeComponent and then
' passes CtlCompEdit to the hook library. Dispose releases the designer's component container
' before handing off to the base class.
Partial Public Class ColumControl
    Inherits System.Windows.Forms.UserControl

#Region " ??????????? "
    Friend WithEvents HookVBar As System.Windows.Forms.VScrollBar
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab As System.Windows.Forms.Label
    Friend WithEvents conMenZoom As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents HK2NumTxt As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents GenShu2Lab As System.Windows.Forms.Label
    Friend WithEvents ConMenMovePic As System.Windows.Forms.MenuItem
    Friend WithEvents txtEditColum As System.Windows.Forms.TextBox
    Friend WithEvents conMeninit As System.Windows.Forms.MenuItem
    Friend WithEvents HkSteelControl2 As SteelProject.SteelControl
    Friend WithEvents conMenDefSize As System.Windows.Forms.MenuItem
    Friend WithEvents HkSteelControl1 As SteelProject.SteelControl
    Friend WithEvents conMenCountSteel As System.Windows.Forms.MenuItem
    Friend WithEvents HookGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents conMenDel As System.Windows.Forms.MenuItem
    Friend WithEvents conMenCiCunSize As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents conMenShowAllData As System.Windows.Forms.MenuItem

#Region "????"
    ''' <summary>
    ''' Subscribers must match the clk_CountSteelEventHandler delegate, which defines the arguments
    ''' they receive.
    ''' </summary>
    Public Event clk_CountSteel As clk_CountSteelEventHandler

#End Region
    Friend WithEvents conMenCopy As System.Windows.Forms.MenuItem
    Friend WithEvents ctlTabColum As System.Windows.Forms.TabControl
    Friend WithEvents TabPageJH As System.Windows.Forms.TabPage
    Friend WithEvents TabPageSteel As System.Windows.Forms.TabPage
    Friend WithEvents TabPagePara As System.Windows.Forms.TabPage
    Friend WithEvents txtHSteel As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents txtCornerSteel As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtTDuanSteel As System.Windows.Forms.TextBox
    Friend WithEvents PromptLabel As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtBSteel As System.Windows.Forms.TextBox
    Friend WithEvents txtBDuanSteel As System.Windows.Forms.TextBox
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtADuanSteel As System.Windows.Forms.TextBox
    Friend WithEvents txtOtherSteel As System.Windows.Forms.TextBox
    Friend WithEvents ComBoxTNode As System.Windows.Forms.ComboBox
    Friend WithEvents ComBoxDNode As System.Windows.Forms.ComboBox
    Friend WithEvents txtDownDaJieLen As System.Windows.Forms.TextBox
    Friend WithEvents txtDownDaJieDis As System.Windows.Forms.TextBox
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents conMenReduce As System.Windows.Forms.MenuItem
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
#End Region

#Region " Y?????????????????????? "
    ''' <summary>
    ''' Assembly.Location returns the full path of the assembly file, file name included, not just
    ''' its folder. The value is fixed once, when the field is initialized.
    ''' </summary>
    Public sCurExeDir As String = System.Reflection.Assembly.GetExecutingAssembly.Location
    ''' <summary>
    ''' It is created as a field initializer, so it is never Nothing when the constructor body
    ''' starts. Because it is public, callers can replace it.
    ''' </summary>
    Public clsColumInfor As New cls_Colum

#End Region

#Region " ??????????? "

    ''' <summary>
    ''' The starting values are 150 and 40. Both fields are public, so code outside the control can
    ''' reset them.
    ''' </summary>
    Public sngX As Single = 150
    Public sngY As Single = 40

    Dim sngMoveX As Single = 0
    Dim sngMoveY As Single = 0
    ''' <summary>
    ''' This stays Nothing until a mouse event is stored here, so any code that reads it must check
    ''' for Nothing first.
    ''' </summary>
    Dim ClickE As MouseEventArgs
    ''' <summary>
    ''' This starts False and is public, so a host can switch the flag as well as the control
    ''' itself.
    ''' </summary>
    Public blnMove As Boolean = False

#End Region

#Region " ???????????????????? "
    ''' <summary>
    ''' Both span IDs start at 0 rather than a sentinel such as -1, so 0 cannot by itself mean that
    ''' no span is chosen.
    ''' </summary>
    Private CurSelSpanID As Integer = 0
    Private CurEditSpanID As Integer = 0

    ''' <summary>
    ''' It has no initializer, so it starts at whichever CurSelEditType value equals zero.
    ''' </summary>
    Private CurEditType As CurSelEditType

    ''' <summary>
    ''' As a Byte it holds 0 to 255, and adding past 255 raises an OverflowException under default
    ''' checking.
    ''' </summary>
    Public byeChange As Byte = 0

#End Region

#Region "???????????????? "
    ''' <summary>
    ''' There are two parallel sets of index and type, one set for each displayed hook, and both IDs
    ''' begin at 0.
    ''' </summary>
    Private CurShowHookID1 As Integer
    Private CurShowHookID2 As Integer
    Private CurShowHookType1 As cls_SteelHookType
    Private CurShowHookType2 As cls_SteelHookType
#End Region

#Region " ???????????????????????????? "
    ''' <summary>
    ''' Because this is built at field initialization, the call on it in the constructor never meets
    ''' Nothing.
    ''' </summary>
    Private clsHookLib As New cls_HookLib

#End Region

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

#Region "?????????? "

    Public Sub New()
        MyBase.New()

        ' Any exception from InitializeComponent or SetCtlCompEdit is caught and thrown again here,
        ' so the constructor does not return a control with some WithEvents controls still
        ' Nothing or a hook library with no editor.
        Try
            'This call is required by the Windows Form Designer.
            InitializeComponent()
            ' This runs after InitializeComponent, so the library receives CtlCompEdit as it
            ' stands once designer setup has finished, not its value before.
            Me.clsHookLib.SetCtlCompEdit(Me.CtlCompEdit)

            'Add any initialization after the InitializeComponent() call
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, so the real
            ' failure point in InitializeComponent or SetCtlCompEdit stays visible.
            Throw
        End Try

    End Sub

    'UserControl ????????? Dispose ?????????????
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call. A finalizer call
        ' passes False and leaves them alone.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs in both cases, so the UserControl always frees its own window
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
