' Declares the controls and state of a Windows Forms dialog that is a partial class, so these
' fields join the rest of Frm_BrowseSect when it is compiled. The controls include a six-page tab
' control, group boxes and panels, many labels, OK, Cancel and two other buttons, numbered text
' boxes paired with SteelProject.SteelControl instances, a ComponentOne C1FlexGrid and a
' CompEditControl editor. After the controls come a few plain fields for state: a directory
' string, a wall object, a hook-library helper, grid cell sizes, a list and a change flag.
Imports Microsoft.Win32
Imports SteelProject
Imports CompEditControl
Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form
#Region " Windows 窗体设计器生成的代码 "

    ''' <summary>
    ''' Every control field is Friend WithEvents, so any code in the same assembly can reach it, and
    ''' methods with a Handles clause attach to its events; assigning a new object to the field
    ''' moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' GroupBox1 through GroupBox6 are declared in separate places among the labels, so their order
    ''' in this list says nothing about layout or nesting.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    ''' <summary>
    ''' The editor control comes from the imported CompEditControl library; the field and its type
    ''' differ only in the case of the first letter, which VB allows because field names and type
    ''' names live in separate scopes.
    ''' </summary>
    Friend WithEvents CtlCompEdit As CompEditControl.ctlCompEdit
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each button's Click reaches code only through a handler with a Handles clause on this
    ''' WithEvents field, so renaming the field breaks that binding.
    ''' </summary>
    Friend WithEvents butCountHook As System.Windows.Forms.Button
    Friend WithEvents butSelHookLib As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' The tab control's six pages are the fields TabPage1 to TabPage6 just below.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents butOk As System.Windows.Forms.Button
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents Label149 As System.Windows.Forms.Label
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents Label152 As System.Windows.Forms.Label
    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents Label158 As System.Windows.Forms.Label
    Friend WithEvents Label159 As System.Windows.Forms.Label
    ''' <summary>
    ''' The text boxes are numbered 1 to 9 and are declared in groups of three, each group followed
    ''' by its SteelControl fields in descending order; SteelControl fields exist here only for
    ''' levels 1 to 6 and 9.
    ''' </summary>
    Friend WithEvents txtLevelCode3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelCode2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelCode1 As System.Windows.Forms.TextBox
    Friend WithEvents ctlLevel3 As SteelProject.SteelControl
    Friend WithEvents ctlLevel2 As SteelProject.SteelControl
    Friend WithEvents ctlLevel1 As SteelProject.SteelControl
    Friend WithEvents txtLevelCode6 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelCode5 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelCode4 As System.Windows.Forms.TextBox
    Friend WithEvents ctlLevel6 As SteelProject.SteelControl
    Friend WithEvents ctlLevel5 As SteelProject.SteelControl
    Friend WithEvents ctlLevel4 As SteelProject.SteelControl
    Friend WithEvents txtLevelCode9 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelCode8 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelCode7 As System.Windows.Forms.TextBox
    Friend WithEvents ctlLevel9 As SteelProject.SteelControl
    ''' <summary>
    ''' The grid type is ComponentOne's C1FlexGrid, reached here through its full namespace,
    ''' C1.Win.C1FlexGrid.
    ''' </summary>
    Friend WithEvents cfgSectLib As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' Lab is declared last and has no number, unlike the other labels.
    ''' </summary>
    Friend WithEvents Lab As System.Windows.Forms.Label

#End Region
    ''' <summary>
    ''' A public field with no initializer, so it is Nothing until some code assigns it, and any
    ''' code holding the form can read or overwrite it.
    ''' </summary>
    Public sCurExeDir As String
    ''' <summary>
    ''' Private, so only this class can set it. Load hands it the form's CtlCompEdit.
    ''' </summary>
    Private clsHookLib As New cls_HookLib
    ''' <summary>
    ''' Unlike clsHookLib, this field is not created with New, so it holds Nothing until a caller
    ''' assigns a cls_Wall; any member access before that throws NullReferenceException.
    ''' </summary>
    Public clsWallInfor As cls_Wall
    ''' <summary>
    ''' Width and height of a grid cell and of each storey's thumbnail.
    ''' </summary>
    Private cfgCellW As Integer = 200
    ''' <summary>
    ''' Both sizes are Integer fields that start at these values on each new form, so a change made
    ''' to one form does not carry over to the next.
    ''' </summary>
    Private cfgCellH As Integer = 150 '网格
    ''' <summary>
    ''' An ArrayList stores every item as Object. Each read needs a cast, and an item of the wrong
    ''' type only fails at run time, at the cast.
    ''' </summary>
    Private arrSectLib As New ArrayList '截面库子向量
    ''' <summary>
    ''' A Byte holds 0 to 255 and starts at 0; because VB checks integer overflow by default,
    ''' assigning a value outside that range, such as 256, throws OverflowException.
    ''' </summary>
    Public beChange As Byte
    ''' <summary>
    ''' The container is only declared, so it stays Nothing until assigned, and any Dispose code
    ''' must test it for Nothing before disposing it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

End Class
