' Defines the program's main window and its entry point. Main runs a new frmMain. The constructor
' builds the form, then reads the command line; a non-empty argument becomes the component library
' directory and is passed to SetCompPage. Private fields hold editing state, such as the change
' flag and the current component file. Dispose reads that state to ask, with a Yes/No box, whether
' to save through SaveCompLibData before the form goes away. The remaining declarations hold the
' controls, menus and grids that the form's event handlers work with.
Option Explicit On 
Option Strict On

Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data.SqlClient

Imports System.Xml.Serialization


Imports CompEditControl
Imports ClassGraphics
Imports ClassGraphics.ClassGraphics
Imports SteelProject.SteelGenProject
Imports System.Web

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Windows 窗体设计器生成的代码 "

    ''' <summary>
    ''' Location is the full path of the running assembly file, including its file name, so this
    ''' holds a file path rather than a folder.
    ''' </summary>
    Public CurLibDir As String = System.Reflection.Assembly.GetExecutingAssembly.Location

    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so it can be compared or concatenated before
    ''' any value is assigned.
    ''' </summary>
    Private m_strCurrSteelCode As String = ""

    ''' <summary>
    ''' Assigned only in the constructor, from the trimmed command line; an empty value means no
    ''' library page is opened at start-up.
    ''' </summary>
    Private Commands As String
    Private CurSelDynamicTxt As ClassGraphics.ClassGraphics.CDynamicText

    Private clsDynamicTxtEdit As New clsDyMGridTxt

    ''' <summary>
    ''' Hashtable stores keys and values as Object, so under Option Strict On every read must be
    ''' converted explicitly with CType, CStr or DirectCast.
    ''' </summary>
    Private arrSteelCodeExp As New Hashtable

    Private clsCountPara As New clsWallCoutPara
    Private clsSectHookPara As New clsSectCoutPara

    Private clsMGridExp As New clsMGridExp
    Private clsMGridParaExp As New clsMGridDataPara

    ''' <summary>
    ''' Set from the command-line argument in the constructor; it stays Nothing when the program
    ''' starts without an argument.
    ''' </summary>
    Private sCurCompLibDir As String
    ''' <summary>
    ''' Dispose offers to save only while this is not Nothing, and it is the path handed to
    ''' SaveCompLibData.
    ''' </summary>
    Private sCurCompFile As String
    Private iCurCompType As Integer
    ''' <summary>
    ''' Dispose combines this with CShared.blnChange, so a change flagged in either place triggers
    ''' the save prompt.
    ''' </summary>
    Private blnChange As Boolean = False

    Private clsMGridSteel As New clsMGridSteel
    Private arrSteelCont As New Hashtable

    Private blnCBoxIndex As Boolean = False
    Private sCopyName As String = ""
    Private strCurVar As String = ""

    ''' <summary>
    ''' Windows Forms and the hosted ActiveX grids need a single-threaded apartment; without this
    ''' attribute, COM controls, the clipboard and drag-and-drop can fail.
    ''' </summary>
    <System.STAThread()> _
    Public Shared Sub Main()
        ' Application.Run shows the form and blocks in its message loop until the form closes.
        System.Windows.Forms.Application.Run(New frmMain)
    End Sub

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        ' Mono puts quotes around an argument that holds spaces.
        Commands = Command().Trim.Trim(""""c)
        ' Example: an argument given as "D:\Comp Lib" with quotes loses any outer spaces through
        ' Trim, then both quotes through Trim(""""c), leaving D:\Comp Lib, which is stored and
        ' passed to SetCompPage. With no argument the string is empty and this block is skipped.
        If Commands.Length > 0 Then
            sCurCompLibDir = Commands
            ' Runs after InitializeComponent, so anything that call sets up already exists when
            ' the page is chosen.
            SetCompPage(Commands)
        End If
    End Sub

    'Form 重写 dispose 以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The save prompt only appears on an explicit Dispose, such as closing the form, because
        ' finalization calls Dispose with disposing set to False.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If

            ' Example: blnChange False, CShared.blnChange True and a file open gives the prompt.
            ' With sCurCompFile Nothing, no prompt appears even if a flag is set.
            If (Me.blnChange Or CShared.blnChange) And sCurCompFile IsNot Nothing Then
                ' Answering No drops the unsaved edits, and disposal goes on either way; Yes
                ' writes them to sCurCompFile.
                If MsgBox("你是否将更改的数据入库", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "提示") = MsgBoxResult.Yes Then
                    Me.SaveCompLibData(sCurCompFile)

                End If
            End If
        End If
        ' The base class releases the window and its controls last, after the save decision has
        ' been made.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    ''' <summary>
    ''' These fields are declared WithEvents, so methods of this class can handle their events
    ''' through Handles clauses. Assigning a new object to one of these fields moves those handlers
    ''' to that object.
    ''' </summary>
    Friend WithEvents SteelControl18 As SteelProject.SteelControl
    Friend WithEvents SteelControl4 As SteelProject.SteelControl
    Friend WithEvents SteelControl3 As SteelProject.SteelControl
    Friend WithEvents SteelControl17 As SteelProject.SteelControl
    Friend WithEvents SteelControl2 As SteelProject.SteelControl
    Friend WithEvents SteelControl19 As SteelProject.SteelControl
    Friend WithEvents ctlSteel As SteelProject.SteelControl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SteelControl5 As SteelProject.SteelControl
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents MenSetGird As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A C1FlexGrid grid control; the form's code fills and reads its cells.
    ''' </summary>
    Friend WithEvents cfg_SteelExp As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SteelControl6 As SteelProject.SteelControl
    Friend WithEvents CtlCompEdit As CompEditControl.ctlCompEdit
    Friend WithEvents cfg_SectPara As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cfg_DyTxtEdit As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pageHookExp As System.Windows.Forms.TabPage
    Friend WithEvents SteelControl7 As SteelProject.SteelControl
    Friend WithEvents cfg_HookPara As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents SteelControl8 As SteelProject.SteelControl
    Friend WithEvents SteelControl15 As SteelProject.SteelControl
    Friend WithEvents SteelControl9 As SteelProject.SteelControl
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents MenOpen As System.Windows.Forms.MenuItem
    Friend WithEvents MenSave As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenAsSave As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents SteelControl10 As SteelProject.SteelControl
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbarOpen As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbarSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbarNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbarDel As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbarExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents Splitter4 As System.Windows.Forms.Splitter
    Friend WithEvents Splitter5 As System.Windows.Forms.Splitter
    Friend WithEvents LBoxSteelCode As System.Windows.Forms.ListBox
    Friend WithEvents Splitter6 As System.Windows.Forms.Splitter
    Friend WithEvents CompEdit As System.Windows.Forms.TabPage
    Friend WithEvents SteelControl11 As SteelProject.SteelControl
    Friend WithEvents TVCompEdit As System.Windows.Forms.TreeView
    Friend WithEvents TabControl3 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents SteelControl16 As SteelProject.SteelControl
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCompHide As System.Windows.Forms.MenuItem
    Friend WithEvents MenExpHide As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarCount As System.Windows.Forms.ToolBarButton
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The AxMSHFlexGrid fields are .NET wrappers around the ActiveX hierarchical flex grid, so the
    ''' COM control must be registered on the machine for the form to load.
    ''' </summary>
    Friend WithEvents AxMSHFlexGrid2 As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid
    Friend WithEvents SteelControl12 As SteelProject.SteelControl
    Friend WithEvents MGridSteel As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid
    Friend WithEvents ContextMenu1 As ContextMenu
    Friend WithEvents conMenDelSteel As MenuItem
    Friend WithEvents ContextMenu2 As ContextMenu
    Friend WithEvents MenuItem6 As MenuItem
    Friend WithEvents conMenInsertComp As MenuItem
    Friend WithEvents conMenDelComp As MenuItem
    Friend WithEvents MenuItem7 As MenuItem
    Friend WithEvents Splitter7 As Splitter
    Friend WithEvents CBoxDyTxt As ComboBox
    Friend WithEvents conMenAsSaveComp As MenuItem
    Friend WithEvents SetVal As TabPage
    Friend WithEvents SteelControl13 As SteelProject.SteelControl
    Friend WithEvents ToolBarHelp As ToolBarButton
    Friend WithEvents conMenCopy As MenuItem
    Friend WithEvents conMenPlast As MenuItem
    Friend WithEvents MenuItem8 As MenuItem
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents SteelControl14 As SteelProject.SteelControl
    Friend WithEvents Label9 As Label
    Friend WithEvents SteelControl20 As SteelProject.SteelControl
    Friend WithEvents pageSteelExp As TabPage
    Friend WithEvents pageParaExp As TabPage
    ''' <summary>
    ''' Another ActiveX-hosted grid like MGridSteel, subject to the same COM registration and
    ''' single-threaded apartment requirements.
    ''' </summary>
    Friend WithEvents mGridPara As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid
    Friend WithEvents txtDataPara As TextBox
    Friend WithEvents CtlTabPareExp As TabControl
    Friend WithEvents Label10 As Label
    Friend WithEvents Cad1 As CAD
    Friend WithEvents SteelControl21 As SteelProject.SteelControl

#End Region

End Class
