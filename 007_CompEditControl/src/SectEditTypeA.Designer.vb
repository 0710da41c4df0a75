<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SectEditTypeA
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ButBrowse As System.Windows.Forms.Button
    Friend WithEvents ButCountHook As System.Windows.Forms.Button
    Friend WithEvents ButSelHookLib As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents HookVBar As System.Windows.Forms.VScrollBar
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TBoxHookSteel As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab As System.Windows.Forms.Label
    Friend WithEvents HK2NumTxt As System.Windows.Forms.TextBox
    Friend WithEvents GenShu2Lab As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents HkSteelControl2 As SteelProject.SteelControl
    Friend WithEvents HkSteelControl1 As SteelProject.SteelControl
    Friend WithEvents GBoxSteel As System.Windows.Forms.GroupBox
    Friend WithEvents HK1NumTxt5 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt12 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab12 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt11 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab11 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt10 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab10 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt9 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab9 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt8 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab8 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt7 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab7 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt6 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab6 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab5 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt4 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab4 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt3 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab3 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt2 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab2 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt1 As System.Windows.Forms.TextBox
    Friend WithEvents GenShu1Lab1 As System.Windows.Forms.Label
    Friend WithEvents SteelControl12 As SteelProject.SteelControl
    Friend WithEvents SteelControl11 As SteelProject.SteelControl
    Friend WithEvents SteelControl10 As SteelProject.SteelControl
    Friend WithEvents SteelControl9 As SteelProject.SteelControl
    Friend WithEvents SteelControl8 As SteelProject.SteelControl
    Friend WithEvents SteelControl7 As SteelProject.SteelControl
    Friend WithEvents SteelControl6 As SteelProject.SteelControl
    Friend WithEvents SteelControl5 As SteelProject.SteelControl
    Friend WithEvents SteelControl4 As SteelProject.SteelControl
    Friend WithEvents SteelControl3 As SteelProject.SteelControl
    Friend WithEvents SteelControl2 As SteelProject.SteelControl
    Friend WithEvents SteelControl1 As SteelProject.SteelControl
    Public WithEvents SectEditType As CompEditControl.SectEditType

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ButBrowse = New System.Windows.Forms.Button
        Me.ButCountHook = New System.Windows.Forms.Button
        Me.ButSelHookLib = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.HookVBar = New System.Windows.Forms.VScrollBar
        Me.Label9 = New System.Windows.Forms.Label
        Me.TBoxHookSteel = New System.Windows.Forms.TextBox
        Me.HK1NumTxt = New System.Windows.Forms.TextBox
        Me.GenShu1Lab = New System.Windows.Forms.Label
        Me.HK2NumTxt = New System.Windows.Forms.TextBox
        Me.GenShu2Lab = New System.Windows.Forms.Label
        Me.HkSteelControl2 = New SteelProject.SteelControl
        Me.HkSteelControl1 = New SteelProject.SteelControl
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SectEditType = New CompEditControl.SectEditType
        Me.GBoxSteel = New System.Windows.Forms.GroupBox
        Me.HK1NumTxt5 = New System.Windows.Forms.TextBox
        Me.HK1NumTxt12 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab12 = New System.Windows.Forms.Label
        Me.HK1NumTxt11 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab11 = New System.Windows.Forms.Label
        Me.HK1NumTxt10 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab10 = New System.Windows.Forms.Label
        Me.HK1NumTxt9 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab9 = New System.Windows.Forms.Label
        Me.HK1NumTxt8 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab8 = New System.Windows.Forms.Label
        Me.HK1NumTxt7 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab7 = New System.Windows.Forms.Label
        Me.HK1NumTxt6 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab6 = New System.Windows.Forms.Label
        Me.GenShu1Lab5 = New System.Windows.Forms.Label
        Me.HK1NumTxt4 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab4 = New System.Windows.Forms.Label
        Me.HK1NumTxt3 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab3 = New System.Windows.Forms.Label
        Me.HK1NumTxt2 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab2 = New System.Windows.Forms.Label
        Me.HK1NumTxt1 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab1 = New System.Windows.Forms.Label
        Me.SteelControl12 = New SteelProject.SteelControl
        Me.SteelControl11 = New SteelProject.SteelControl
        Me.SteelControl10 = New SteelProject.SteelControl
        Me.SteelControl9 = New SteelProject.SteelControl
        Me.SteelControl8 = New SteelProject.SteelControl
        Me.SteelControl7 = New SteelProject.SteelControl
        Me.SteelControl6 = New SteelProject.SteelControl
        Me.SteelControl5 = New SteelProject.SteelControl
        Me.SteelControl4 = New SteelProject.SteelControl
        Me.SteelControl3 = New SteelProject.SteelControl
        Me.SteelControl2 = New SteelProject.SteelControl
        Me.SteelControl1 = New SteelProject.SteelControl
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GBoxSteel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButBrowse
        '
        Me.ButBrowse.BackColor = System.Drawing.SystemColors.ControlDark
        Me.ButBrowse.Location = New System.Drawing.Point(432, 144)
        Me.ButBrowse.Name = "ButBrowse"
        Me.ButBrowse.Size = New System.Drawing.Size(24, 80)
        Me.ButBrowse.TabIndex = 60
        Me.ButBrowse.Text = "浏览"
        '
        'ButCountHook
        '
        Me.ButCountHook.BackColor = System.Drawing.SystemColors.ControlDark
        Me.ButCountHook.Location = New System.Drawing.Point(432, 72)
        Me.ButCountHook.Name = "ButCountHook"
        Me.ButCountHook.Size = New System.Drawing.Size(24, 72)
        Me.ButCountHook.TabIndex = 59
        Me.ButCountHook.Text = "计算"
        '
        'ButSelHookLib
        '
        Me.ButSelHookLib.BackColor = System.Drawing.SystemColors.ControlDark
        Me.ButSelHookLib.Location = New System.Drawing.Point(432, 6)
        Me.ButSelHookLib.Name = "ButSelHookLib"
        Me.ButSelHookLib.Size = New System.Drawing.Size(24, 66)
        Me.ButSelHookLib.TabIndex = 58
        Me.ButSelHookLib.Text = "截面选择"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.GroupBox1.Controls.Add(Me.HookVBar)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.TBoxHookSteel)
        Me.GroupBox1.Controls.Add(Me.HK1NumTxt)
        Me.GroupBox1.Controls.Add(Me.GenShu1Lab)
        Me.GroupBox1.Controls.Add(Me.HK2NumTxt)
        Me.GroupBox1.Controls.Add(Me.GenShu2Lab)
        Me.GroupBox1.Controls.Add(Me.HkSteelControl2)
        Me.GroupBox1.Controls.Add(Me.HkSteelControl1)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(160, 224)
        Me.GroupBox1.TabIndex = 61
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "箍筋设置"
        '
        'HookVBar
        '
        Me.HookVBar.Location = New System.Drawing.Point(152, 8)
        Me.HookVBar.Minimum = 1
        Me.HookVBar.Name = "HookVBar"
        Me.HookVBar.Size = New System.Drawing.Size(8, 214)
        Me.HookVBar.TabIndex = 17
        Me.HookVBar.Value = 1
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 204)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 16)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "类型"
        '
        'TBoxHookSteel
        '
        Me.TBoxHookSteel.Location = New System.Drawing.Point(38, 199)
        Me.TBoxHookSteel.Name = "TBoxHookSteel"
        Me.TBoxHookSteel.Size = New System.Drawing.Size(112, 21)
        Me.TBoxHookSteel.TabIndex = 15
        Me.TBoxHookSteel.Text = ""
        '
        'HK1NumTxt
        '
        Me.HK1NumTxt.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt.Location = New System.Drawing.Point(47, 87)
        Me.HK1NumTxt.Name = "HK1NumTxt"
        Me.HK1NumTxt.Size = New System.Drawing.Size(94, 14)
        Me.HK1NumTxt.TabIndex = 12
        Me.HK1NumTxt.Text = ""
        '
        'GenShu1Lab
        '
        Me.GenShu1Lab.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab.Location = New System.Drawing.Point(5, 87)
        Me.GenShu1Lab.Name = "GenShu1Lab"
        Me.GenShu1Lab.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab.TabIndex = 11
        Me.GenShu1Lab.Text = "根数 ="
        '
        'HK2NumTxt
        '
        Me.HK2NumTxt.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK2NumTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK2NumTxt.ForeColor = System.Drawing.Color.Red
        Me.HK2NumTxt.Location = New System.Drawing.Point(47, 177)
        Me.HK2NumTxt.Name = "HK2NumTxt"
        Me.HK2NumTxt.Size = New System.Drawing.Size(96, 14)
        Me.HK2NumTxt.TabIndex = 14
        Me.HK2NumTxt.Text = ""
        '
        'GenShu2Lab
        '
        Me.GenShu2Lab.BackColor = System.Drawing.Color.Black
        Me.GenShu2Lab.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu2Lab.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu2Lab.Location = New System.Drawing.Point(5, 177)
        Me.GenShu2Lab.Name = "GenShu2Lab"
        Me.GenShu2Lab.Size = New System.Drawing.Size(72, 14)
        Me.GenShu2Lab.TabIndex = 13
        Me.GenShu2Lab.Text = "根数 ="
        '
        'HkSteelControl2
        '
        Me.HkSteelControl2.Location = New System.Drawing.Point(4, 107)
        Me.HkSteelControl2.Name = "HkSteelControl2"
        Me.HkSteelControl2.Size = New System.Drawing.Size(148, 88)
        Me.HkSteelControl2.TabIndex = 19
        '
        'HkSteelControl1
        '
        Me.HkSteelControl1.Location = New System.Drawing.Point(4, 14)
        Me.HkSteelControl1.Name = "HkSteelControl1"
        Me.HkSteelControl1.Size = New System.Drawing.Size(148, 88)
        Me.HkSteelControl1.TabIndex = 18
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SectEditType)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.ButBrowse)
        Me.Panel1.Controls.Add(Me.ButCountHook)
        Me.Panel1.Controls.Add(Me.ButSelHookLib)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(456, 224)
        Me.Panel1.TabIndex = 62
        '
        'SectEditType
        '
        Me.SectEditType.BackColor = System.Drawing.SystemColors.Control
        Me.SectEditType.Location = New System.Drawing.Point(160, 8)
        Me.SectEditType.Name = "SectEditType"
        Me.SectEditType.Size = New System.Drawing.Size(272, 216)
        Me.SectEditType.TabIndex = 62
        '
        'GBoxSteel
        '
        Me.GBoxSteel.Controls.Add(Me.HK1NumTxt5)
        Me.GBoxSteel.Controls.Add(Me.HK1NumTxt12)
        Me.GBoxSteel.Controls.Add(Me.GenShu1Lab12)
        Me.GBoxSteel.Controls.Add(Me.HK1NumTxt11)
        Me.GBoxSteel.Controls.Add(Me.GenShu1Lab11)
        Me.GBoxSteel.Controls.Add(Me.HK1NumTxt10)
        Me.GBoxSteel.Controls.Add(Me.GenShu1Lab10)
        Me.GBoxSteel.Controls.Add(Me.HK1NumTxt9)
        Me.GBoxSteel.Controls.Add(Me.GenShu1Lab9)
        Me.GBoxSteel.Controls.Add(Me.HK1NumTxt8)
        Me.GBoxSteel.Controls.Add(Me.GenShu1Lab8)
        Me.GBoxSteel.Controls.Add(Me.HK1NumTxt7)
        Me.GBoxSteel.Controls.Add(Me.GenShu1Lab7)
        Me.GBoxSteel.Controls.Add(Me.HK1NumTxt6)
        Me.GBoxSteel.Controls.Add(Me.GenShu1Lab6)
        Me.GBoxSteel.Controls.Add(Me.GenShu1Lab5)
        Me.GBoxSteel.Controls.Add(Me.HK1NumTxt4)
        Me.GBoxSteel.Controls.Add(Me.GenShu1Lab4)
        Me.GBoxSteel.Controls.Add(Me.HK1NumTxt3)
        Me.GBoxSteel.Controls.Add(Me.GenShu1Lab3)
        Me.GBoxSteel.Controls.Add(Me.HK1NumTxt2)
        Me.GBoxSteel.Controls.Add(Me.GenShu1Lab2)
        Me.GBoxSteel.Controls.Add(Me.HK1NumTxt1)
        Me.GBoxSteel.Controls.Add(Me.GenShu1Lab1)
        Me.GBoxSteel.Controls.Add(Me.SteelControl12)
        Me.GBoxSteel.Controls.Add(Me.SteelControl11)
        Me.GBoxSteel.Controls.Add(Me.SteelControl10)
        Me.GBoxSteel.Controls.Add(Me.SteelControl9)
        Me.GBoxSteel.Controls.Add(Me.SteelControl8)
        Me.GBoxSteel.Controls.Add(Me.SteelControl7)
        Me.GBoxSteel.Controls.Add(Me.SteelControl6)
        Me.GBoxSteel.Controls.Add(Me.SteelControl5)
        Me.GBoxSteel.Controls.Add(Me.SteelControl4)
        Me.GBoxSteel.Controls.Add(Me.SteelControl3)
        Me.GBoxSteel.Controls.Add(Me.SteelControl2)
        Me.GBoxSteel.Controls.Add(Me.SteelControl1)
        Me.GBoxSteel.Location = New System.Drawing.Point(0, 224)
        Me.GBoxSteel.Name = "GBoxSteel"
        Me.GBoxSteel.Size = New System.Drawing.Size(456, 264)
        Me.GBoxSteel.TabIndex = 63
        Me.GBoxSteel.TabStop = False
        Me.GBoxSteel.Visible = False
        '
        'HK1NumTxt5
        '
        Me.HK1NumTxt5.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt5.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt5.Location = New System.Drawing.Point(197, 120)
        Me.HK1NumTxt5.Name = "HK1NumTxt5"
        Me.HK1NumTxt5.Size = New System.Drawing.Size(83, 14)
        Me.HK1NumTxt5.TabIndex = 5
        Me.HK1NumTxt5.Tag = "5"
        Me.HK1NumTxt5.Text = ""
        '
        'HK1NumTxt12
        '
        Me.HK1NumTxt12.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt12.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt12.Location = New System.Drawing.Point(347, 248)
        Me.HK1NumTxt12.Name = "HK1NumTxt12"
        Me.HK1NumTxt12.Size = New System.Drawing.Size(85, 14)
        Me.HK1NumTxt12.TabIndex = 37
        Me.HK1NumTxt12.Tag = "12"
        Me.HK1NumTxt12.Text = ""
        '
        'GenShu1Lab12
        '
        Me.GenShu1Lab12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu1Lab12.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab12.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab12.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab12.Location = New System.Drawing.Point(305, 248)
        Me.GenShu1Lab12.Name = "GenShu1Lab12"
        Me.GenShu1Lab12.Size = New System.Drawing.Size(45, 14)
        Me.GenShu1Lab12.TabIndex = 36
        Me.GenShu1Lab12.Text = "根数 ="
        '
        'HK1NumTxt11
        '
        Me.HK1NumTxt11.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt11.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt11.Location = New System.Drawing.Point(197, 248)
        Me.HK1NumTxt11.Name = "HK1NumTxt11"
        Me.HK1NumTxt11.Size = New System.Drawing.Size(94, 14)
        Me.HK1NumTxt11.TabIndex = 35
        Me.HK1NumTxt11.Tag = "11"
        Me.HK1NumTxt11.Text = ""
        '
        'GenShu1Lab11
        '
        Me.GenShu1Lab11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu1Lab11.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab11.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab11.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab11.Location = New System.Drawing.Point(155, 248)
        Me.GenShu1Lab11.Name = "GenShu1Lab11"
        Me.GenShu1Lab11.Size = New System.Drawing.Size(45, 14)
        Me.GenShu1Lab11.TabIndex = 34
        Me.GenShu1Lab11.Text = "根数 ="
        '
        'HK1NumTxt10
        '
        Me.HK1NumTxt10.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt10.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt10.Location = New System.Drawing.Point(46, 248)
        Me.HK1NumTxt10.Name = "HK1NumTxt10"
        Me.HK1NumTxt10.Size = New System.Drawing.Size(88, 14)
        Me.HK1NumTxt10.TabIndex = 33
        Me.HK1NumTxt10.Tag = "10"
        Me.HK1NumTxt10.Text = ""
        '
        'GenShu1Lab10
        '
        Me.GenShu1Lab10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu1Lab10.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab10.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab10.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab10.Location = New System.Drawing.Point(4, 248)
        Me.GenShu1Lab10.Name = "GenShu1Lab10"
        Me.GenShu1Lab10.Size = New System.Drawing.Size(45, 14)
        Me.GenShu1Lab10.TabIndex = 32
        Me.GenShu1Lab10.Text = "根数 ="
        '
        'HK1NumTxt9
        '
        Me.HK1NumTxt9.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt9.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt9.Location = New System.Drawing.Point(347, 184)
        Me.HK1NumTxt9.Name = "HK1NumTxt9"
        Me.HK1NumTxt9.Size = New System.Drawing.Size(85, 14)
        Me.HK1NumTxt9.TabIndex = 31
        Me.HK1NumTxt9.Tag = "9"
        Me.HK1NumTxt9.Text = ""
        '
        'GenShu1Lab9
        '
        Me.GenShu1Lab9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu1Lab9.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab9.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab9.Location = New System.Drawing.Point(305, 184)
        Me.GenShu1Lab9.Name = "GenShu1Lab9"
        Me.GenShu1Lab9.Size = New System.Drawing.Size(45, 14)
        Me.GenShu1Lab9.TabIndex = 30
        Me.GenShu1Lab9.Text = "根数 ="
        '
        'HK1NumTxt8
        '
        Me.HK1NumTxt8.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt8.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt8.Location = New System.Drawing.Point(197, 184)
        Me.HK1NumTxt8.Name = "HK1NumTxt8"
        Me.HK1NumTxt8.Size = New System.Drawing.Size(91, 14)
        Me.HK1NumTxt8.TabIndex = 29
        Me.HK1NumTxt8.Tag = "8"
        Me.HK1NumTxt8.Text = ""
        '
        'GenShu1Lab8
        '
        Me.GenShu1Lab8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu1Lab8.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab8.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab8.Location = New System.Drawing.Point(155, 184)
        Me.GenShu1Lab8.Name = "GenShu1Lab8"
        Me.GenShu1Lab8.Size = New System.Drawing.Size(45, 14)
        Me.GenShu1Lab8.TabIndex = 28
        Me.GenShu1Lab8.Text = "根数 ="
        '
        'HK1NumTxt7
        '
        Me.HK1NumTxt7.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt7.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt7.Location = New System.Drawing.Point(46, 184)
        Me.HK1NumTxt7.Name = "HK1NumTxt7"
        Me.HK1NumTxt7.Size = New System.Drawing.Size(94, 14)
        Me.HK1NumTxt7.TabIndex = 27
        Me.HK1NumTxt7.Tag = "7"
        Me.HK1NumTxt7.Text = ""
        '
        'GenShu1Lab7
        '
        Me.GenShu1Lab7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu1Lab7.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab7.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab7.Location = New System.Drawing.Point(3, 184)
        Me.GenShu1Lab7.Name = "GenShu1Lab7"
        Me.GenShu1Lab7.Size = New System.Drawing.Size(45, 14)
        Me.GenShu1Lab7.TabIndex = 26
        Me.GenShu1Lab7.Text = "根数 ="
        '
        'HK1NumTxt6
        '
        Me.HK1NumTxt6.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt6.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt6.Location = New System.Drawing.Point(347, 120)
        Me.HK1NumTxt6.Name = "HK1NumTxt6"
        Me.HK1NumTxt6.Size = New System.Drawing.Size(85, 14)
        Me.HK1NumTxt6.TabIndex = 25
        Me.HK1NumTxt6.Tag = "6"
        Me.HK1NumTxt6.Text = ""
        '
        'GenShu1Lab6
        '
        Me.GenShu1Lab6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu1Lab6.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab6.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab6.Location = New System.Drawing.Point(305, 120)
        Me.GenShu1Lab6.Name = "GenShu1Lab6"
        Me.GenShu1Lab6.Size = New System.Drawing.Size(45, 14)
        Me.GenShu1Lab6.TabIndex = 24
        Me.GenShu1Lab6.Text = "根数 ="
        '
        'GenShu1Lab5
        '
        Me.GenShu1Lab5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu1Lab5.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab5.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab5.Location = New System.Drawing.Point(155, 120)
        Me.GenShu1Lab5.Name = "GenShu1Lab5"
        Me.GenShu1Lab5.Size = New System.Drawing.Size(45, 14)
        Me.GenShu1Lab5.TabIndex = 4
        Me.GenShu1Lab5.Text = "根数 ="
        '
        'HK1NumTxt4
        '
        Me.HK1NumTxt4.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt4.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt4.Location = New System.Drawing.Point(46, 120)
        Me.HK1NumTxt4.Name = "HK1NumTxt4"
        Me.HK1NumTxt4.Size = New System.Drawing.Size(94, 14)
        Me.HK1NumTxt4.TabIndex = 23
        Me.HK1NumTxt4.Tag = "4"
        Me.HK1NumTxt4.Text = ""
        '
        'GenShu1Lab4
        '
        Me.GenShu1Lab4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu1Lab4.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab4.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab4.Location = New System.Drawing.Point(3, 120)
        Me.GenShu1Lab4.Name = "GenShu1Lab4"
        Me.GenShu1Lab4.Size = New System.Drawing.Size(45, 14)
        Me.GenShu1Lab4.TabIndex = 22
        Me.GenShu1Lab4.Text = "根数 ="
        '
        'HK1NumTxt3
        '
        Me.HK1NumTxt3.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt3.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt3.Location = New System.Drawing.Point(347, 56)
        Me.HK1NumTxt3.Name = "HK1NumTxt3"
        Me.HK1NumTxt3.Size = New System.Drawing.Size(95, 14)
        Me.HK1NumTxt3.TabIndex = 21
        Me.HK1NumTxt3.Tag = "3"
        Me.HK1NumTxt3.Text = ""
        '
        'GenShu1Lab3
        '
        Me.GenShu1Lab3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu1Lab3.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab3.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab3.Location = New System.Drawing.Point(305, 56)
        Me.GenShu1Lab3.Name = "GenShu1Lab3"
        Me.GenShu1Lab3.Size = New System.Drawing.Size(45, 14)
        Me.GenShu1Lab3.TabIndex = 20
        Me.GenShu1Lab3.Text = "根数 ="
        '
        'HK1NumTxt2
        '
        Me.HK1NumTxt2.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt2.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt2.Location = New System.Drawing.Point(197, 56)
        Me.HK1NumTxt2.Name = "HK1NumTxt2"
        Me.HK1NumTxt2.Size = New System.Drawing.Size(91, 14)
        Me.HK1NumTxt2.TabIndex = 19
        Me.HK1NumTxt2.Tag = "2"
        Me.HK1NumTxt2.Text = ""
        '
        'GenShu1Lab2
        '
        Me.GenShu1Lab2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu1Lab2.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab2.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab2.Location = New System.Drawing.Point(155, 56)
        Me.GenShu1Lab2.Name = "GenShu1Lab2"
        Me.GenShu1Lab2.Size = New System.Drawing.Size(45, 14)
        Me.GenShu1Lab2.TabIndex = 18
        Me.GenShu1Lab2.Text = "根数 ="
        '
        'HK1NumTxt1
        '
        Me.HK1NumTxt1.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt1.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt1.Location = New System.Drawing.Point(46, 56)
        Me.HK1NumTxt1.Name = "HK1NumTxt1"
        Me.HK1NumTxt1.Size = New System.Drawing.Size(88, 14)
        Me.HK1NumTxt1.TabIndex = 17
        Me.HK1NumTxt1.Tag = "1"
        Me.HK1NumTxt1.Text = ""
        '
        'GenShu1Lab1
        '
        Me.GenShu1Lab1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu1Lab1.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab1.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab1.Location = New System.Drawing.Point(4, 56)
        Me.GenShu1Lab1.Name = "GenShu1Lab1"
        Me.GenShu1Lab1.Size = New System.Drawing.Size(45, 14)
        Me.GenShu1Lab1.TabIndex = 16
        Me.GenShu1Lab1.Text = "根数 ="
        '
        'SteelControl12
        '
        Me.SteelControl12.Location = New System.Drawing.Point(305, 200)
        Me.SteelControl12.Name = "SteelControl12"
        Me.SteelControl12.Size = New System.Drawing.Size(145, 63)
        Me.SteelControl12.TabIndex = 11
        Me.SteelControl12.Tag = "12"
        '
        'SteelControl11
        '
        Me.SteelControl11.Location = New System.Drawing.Point(153, 200)
        Me.SteelControl11.Name = "SteelControl11"
        Me.SteelControl11.Size = New System.Drawing.Size(151, 63)
        Me.SteelControl11.TabIndex = 10
        Me.SteelControl11.Tag = "11"
        '
        'SteelControl10
        '
        Me.SteelControl10.Location = New System.Drawing.Point(3, 200)
        Me.SteelControl10.Name = "SteelControl10"
        Me.SteelControl10.Size = New System.Drawing.Size(149, 63)
        Me.SteelControl10.TabIndex = 9
        Me.SteelControl10.Tag = "10"
        '
        'SteelControl9
        '
        Me.SteelControl9.Location = New System.Drawing.Point(305, 136)
        Me.SteelControl9.Name = "SteelControl9"
        Me.SteelControl9.Size = New System.Drawing.Size(145, 63)
        Me.SteelControl9.TabIndex = 8
        Me.SteelControl9.Tag = "9"
        '
        'SteelControl8
        '
        Me.SteelControl8.Location = New System.Drawing.Point(153, 136)
        Me.SteelControl8.Name = "SteelControl8"
        Me.SteelControl8.Size = New System.Drawing.Size(151, 63)
        Me.SteelControl8.TabIndex = 7
        Me.SteelControl8.Tag = "8"
        '
        'SteelControl7
        '
        Me.SteelControl7.Location = New System.Drawing.Point(3, 136)
        Me.SteelControl7.Name = "SteelControl7"
        Me.SteelControl7.Size = New System.Drawing.Size(149, 63)
        Me.SteelControl7.TabIndex = 6
        Me.SteelControl7.Tag = "7"
        '
        'SteelControl6
        '
        Me.SteelControl6.Location = New System.Drawing.Point(305, 72)
        Me.SteelControl6.Name = "SteelControl6"
        Me.SteelControl6.Size = New System.Drawing.Size(145, 63)
        Me.SteelControl6.TabIndex = 5
        Me.SteelControl6.Tag = "6"
        '
        'SteelControl5
        '
        Me.SteelControl5.Location = New System.Drawing.Point(153, 72)
        Me.SteelControl5.Name = "SteelControl5"
        Me.SteelControl5.Size = New System.Drawing.Size(151, 63)
        Me.SteelControl5.TabIndex = 4
        Me.SteelControl5.Tag = "5"
        '
        'SteelControl4
        '
        Me.SteelControl4.Location = New System.Drawing.Point(3, 72)
        Me.SteelControl4.Name = "SteelControl4"
        Me.SteelControl4.Size = New System.Drawing.Size(149, 63)
        Me.SteelControl4.TabIndex = 3
        Me.SteelControl4.Tag = "4"
        '
        'SteelControl3
        '
        Me.SteelControl3.Location = New System.Drawing.Point(305, 8)
        Me.SteelControl3.Name = "SteelControl3"
        Me.SteelControl3.Size = New System.Drawing.Size(145, 63)
        Me.SteelControl3.TabIndex = 2
        Me.SteelControl3.Tag = "3"
        '
        'SteelControl2
        '
        Me.SteelControl2.Location = New System.Drawing.Point(153, 8)
        Me.SteelControl2.Name = "SteelControl2"
        Me.SteelControl2.Size = New System.Drawing.Size(151, 63)
        Me.SteelControl2.TabIndex = 1
        Me.SteelControl2.Tag = "2"
        '
        'SteelControl1
        '
        Me.SteelControl1.Location = New System.Drawing.Point(3, 8)
        Me.SteelControl1.Name = "SteelControl1"
        Me.SteelControl1.Size = New System.Drawing.Size(149, 63)
        Me.SteelControl1.TabIndex = 0
        Me.SteelControl1.Tag = "1"
        '
        'SectEditTypeA
        '
        Me.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Controls.Add(Me.GBoxSteel)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "SectEditTypeA"
        Me.Size = New System.Drawing.Size(456, 488)
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GBoxSteel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
