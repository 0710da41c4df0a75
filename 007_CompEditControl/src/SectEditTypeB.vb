' A Windows Forms user control that keeps section-editing state in fields, including hook objects
' in an ArrayList, the chosen hook library name, a Hashtable of dynamic data, and default cover
' and hook values, and declares three events for other code to handle.
Partial Public Class SectEditTypeB
    Inherits System.Windows.Forms.UserControl

    Public Event DataChange As DataChangeEventHandler
    Public Event SetHookHNTBHC As SetHookHNTBHCEventHandler
    Public Event DrawPromptTxt As DrawPromptTxtEventHandler

#Region "全局变量"
    ''' <summary>
    ''' Assembly.Location gives the full path of the executing assembly file, including its file
    ''' name.
    ''' </summary>
    Public sCurExeDir As String = System.Reflection.Assembly.GetExecutingAssembly.Location
    '钩字属性信息库及名
    Public clsHook As New ArrayList     '保存钩字对象
    Private clsHookLib As New cls_HookLib    '钩字库类
    Public sHookLibName As String = ""       '保存用户选的钩字库名
    '尺寸编辑控件中的所有动态数据
    Public arrDyData As New Hashtable
    '断面线性显示的钩子编号
    Private CurShowHookID1 As Integer
    Private CurShowHookID2 As Integer
    '保护层选择变量
    Public byeComBaoHuCengDeep As Byte = 30
    Public byeComHunNiTuNo As Byte = 30
    '扰动、涂层选择变量
    Private blnkDisturb As Boolean = False
    Private blnKCoat As Boolean = False
    '钩子的属性:直径、加密区间距和加密区个数
    Public iHookGrade As Integer = 1
    Public sngHookDiameter As Single = 12.0F
    Public iHookJMDis As Integer = 100
    Public iHookDis As Integer = 200
#End Region

    Private LibDir As String = ""

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' InitializeComponent comes from the designer half of this partial class and builds the child
    ''' controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl 重写 Dispose，以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit Dispose, while the base cleanup runs
        ' on both paths.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
