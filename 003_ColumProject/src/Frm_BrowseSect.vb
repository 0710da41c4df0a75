' Declares the controls and state of a Windows Forms dialog: a C1FlexGrid, sixteen numbered sets
' of SteelControl, type text box, number text box and label, a component editor, and four buttons.
' The constructor calls InitializeComponent. Visual Basic runs field initializers before the rest
' of the constructor body, so the hook library object and the empty ArrayList already exist when
' that call runs. Dispose releases the components container and then hands over to the base Form.
Imports C1.Win.C1FlexGrid

Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each control is declared Friend WithEvents, so other code in the assembly can reach it and
    ''' any method with a Handles clause on it is attached whenever the field is assigned.
    ''' </summary>
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Lab As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt5 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt13 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt12 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab12 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt14 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab15 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt15 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab16 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt16 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab13 As System.Windows.Forms.Label
    Friend WithEvents txtHKType2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab14 As System.Windows.Forms.Label
    Friend WithEvents txtHKType3 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' C1FlexGrid control from the imported C1.Win.C1FlexGrid namespace, written here with its full
    ''' name.
    ''' </summary>
    Friend WithEvents cfgSectLib As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtHKType4 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The SteelControl, txtHKType, HK1NumTxt and GenShu1Lab fields each run from 1 to 16, in no
    ''' particular order in this list.
    ''' </summary>
    Friend WithEvents SteelControl16 As SteelProject.SteelControl
    Friend WithEvents txtHKType5 As System.Windows.Forms.TextBox
    Friend WithEvents SteelControl15 As SteelProject.SteelControl
    Friend WithEvents txtHKType6 As System.Windows.Forms.TextBox
    Friend WithEvents SteelControl14 As SteelProject.SteelControl
    Friend WithEvents txtHKType7 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt11 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab11 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt10 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab10 As System.Windows.Forms.Label
    Friend WithEvents SteelControl13 As SteelProject.SteelControl
    Friend WithEvents txtHKType8 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt9 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab9 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt8 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab8 As System.Windows.Forms.Label
    Friend WithEvents txtHKType9 As System.Windows.Forms.TextBox
    Friend WithEvents txtHKType10 As System.Windows.Forms.TextBox
    Friend WithEvents txtHKType11 As System.Windows.Forms.TextBox
    Friend WithEvents txtHKType12 As System.Windows.Forms.TextBox
    Friend WithEvents txtHKType1 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt7 As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab7 As System.Windows.Forms.Label
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents HK1NumTxt6 As System.Windows.Forms.TextBox
    Friend WithEvents butOk As System.Windows.Forms.Button
    Friend WithEvents GenShu1Lab6 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab5 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt4 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab4 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt3 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt2 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Editor control taken from the CompEditControl library and placed on this form.
    ''' </summary>
    Friend WithEvents CtlCompEdit As CompEditControl.ctlCompEdit
    Friend WithEvents txtHKType16 As System.Windows.Forms.TextBox
    Friend WithEvents txtHKType15 As System.Windows.Forms.TextBox
    Friend WithEvents txtHKType14 As System.Windows.Forms.TextBox
    Friend WithEvents txtHKType13 As System.Windows.Forms.TextBox
    Friend WithEvents butSelHookLib As System.Windows.Forms.Button
    Friend WithEvents HK1NumTxt1 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab1 As System.Windows.Forms.Label
    Friend WithEvents SteelControl12 As SteelProject.SteelControl
    Friend WithEvents SteelControl11 As SteelProject.SteelControl
    Friend WithEvents SteelControl10 As SteelProject.SteelControl
    Friend WithEvents SteelControl9 As SteelProject.SteelControl
    Friend WithEvents butCountHook As System.Windows.Forms.Button
    Friend WithEvents SteelControl8 As SteelProject.SteelControl
    Friend WithEvents SteelControl7 As SteelProject.SteelControl
    Friend WithEvents SteelControl6 As SteelProject.SteelControl
    Friend WithEvents SteelControl5 As SteelProject.SteelControl
    Friend WithEvents SteelControl4 As SteelProject.SteelControl
    Friend WithEvents SteelControl3 As SteelProject.SteelControl
    Friend WithEvents SteelControl2 As SteelProject.SteelControl
    Friend WithEvents SteelControl1 As SteelProject.SteelControl

    ''' <summary>
    ''' Created once for each form instance, before the constructor body runs.
    ''' </summary>
    Private clsHookLib As New cls_HookLib
    ''' <summary>
    ''' Public and never assigned here, so it stays Nothing until the calling code sets it.
    ''' </summary>
    Public clsColumInfor As cls_Colum
    ''' <summary>
    ''' Plain integer defaults set for each new form, 200 here and 150 on the next line.
    ''' </summary>
    Private cfgCellW As Integer = 200
    Private cfgCellH As Integer = 150

    ''' <summary>
    ''' Starts empty. Because it is an untyped ArrayList, items read from it come back as Object and
    ''' need a cast.
    ''' </summary>
    Private arrSectLib As New ArrayList
    ''' <summary>
    ''' Public flag that starts at 0, so calling code can read it after the dialog closes.
    ''' </summary>
    Public beChange As Byte = 0

    ''' <summary>
    ''' Container for components that need disposal. It can be Nothing, which is why Dispose checks
    ''' it first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' InitializeComponent creates and lays out the controls, so nothing may touch the WithEvents
    ''' fields before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed objects are released only on an explicit Dispose call, when disposing is True.
        ' On the finalizer path they may already be gone.
        If disposing Then
            ' Guards against the case where no components were ever added to the container.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Always runs, whether or not disposing is True, so the base Form can release its own
        ' window and child controls.
        MyBase.Dispose(disposing)
    End Sub

End Class
