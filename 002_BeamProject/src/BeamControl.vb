Option Strict Off
Option Explicit On

Imports SteelProject
Imports CompEditControl
Partial Public Class BeamControl
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        ' Any exception from designer setup or from linking the hook library is caught and
        ' rethrown, so a control that failed to initialize is never returned to the caller.
        Try
            'This call is required by the Windows Form Designer.
            InitializeComponent()
            ' This must follow InitializeComponent, because CtlCompEdit is only created there and
            ' is Nothing before it. clsHookLib is already set at this point: VB runs field
            ' initializers right after MyBase.New and before the rest of the constructor body.
            clsHookLib.SetCtlCompEdit(CtlCompEdit)
        Catch ex As Exception
            Throw
        End Try


    End Sub

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call and False when called from a
        ' finalizer. Managed components may only be touched in the True case.
        If disposing Then
            ' components stays Nothing when the designer added nothing that needs it, so the check
            ' avoids a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base class must always be disposed, whichever path disposing takes, so that the
        ' window handle and child controls are released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Hosts subscribe to this to receive the computed rebar data. The handler's parameters are
    ''' fixed by clk_CountSteelEventHandler, so any change to that delegate breaks every subscriber.
    ''' </summary>
    Public Event clk_CountSteel As clk_CountSteelEventHandler
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
#End Region

#Region "Designer Code"

#End Region

    ''' <summary>
    ''' This holds the full path of the assembly file that contains this control, file name
    ''' included, not just a folder. GetExecutingAssembly returns the assembly that holds this code,
    ''' which may not be the host application's executable.
    ''' </summary>
    Public sCurExeDir As String = System.Reflection.Assembly.GetExecutingAssembly().Location
    ''' <summary>
    ''' Each control owns a fresh BeamClass. The field is Public, so a host that assigns its own
    ''' object replaces the one the control started with.
    ''' </summary>
    Public clsBeamInfor As New BeamClass
    ''' <summary>
    ''' sngX and sngY are Public and start at 10 and 400, so a host can read or overwrite them
    ''' directly.
    ''' </summary>
    Public sngX As Single = 10
    Public sngY As Single = 400
    ''' <summary>
    ''' The move offsets start at zero and are Private, so only this class changes them.
    ''' </summary>
    Private sngMoveX As Single = 0
    Private sngMoveY As Single = 0
    Public blnMove As Boolean = False
    Public blnShowSpanLab As Boolean = False
    ''' <summary>
    ''' Like the other span and hook ID fields below, this starts at 0, the Integer default, until
    ''' code assigns it.
    ''' </summary>
    Private CurShowSpanLabID As Integer
    ''' <summary>
    ''' This stays Nothing until a mouse event is stored, so code that reads it must cope with
    ''' Nothing.
    ''' </summary>
    Private ClickE As System.Windows.Forms.MouseEventArgs
    Private CurSelSpanID As Integer

    Private CurEditSpanID As Integer
    Private CurEditType As Integer


    Private CurShowHookID1 As Integer
    Private CurShowHookID2 As Integer

    ''' <summary>
    ''' One wait form is built with each control, even if it is never shown, and nothing in Dispose
    ''' releases it.
    ''' </summary>
    Private frmWait As New FrmWait
    ''' <summary>
    ''' This is created by the field initializer, ahead of the constructor body, so the constructor
    ''' can pass it CtlCompEdit. Each BeamControl gets its own instance.
    ''' </summary>
    Private clsHookLib As New cls_HookLib
    ''' <summary>
    ''' As a Byte this holds only 0 to 255, so any value assigned or computed into it must stay in
    ''' that range.
    ''' </summary>
    Public byeChange As Byte = 0
    Private PromptTxt As String = ""

End Class
