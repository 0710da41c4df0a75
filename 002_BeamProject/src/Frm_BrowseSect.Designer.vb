<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents SteelControl1 As SteelProject.SteelControl
    Friend WithEvents SteelControl2 As SteelProject.SteelControl
    Friend WithEvents SteelControl3 As SteelProject.SteelControl
    Friend WithEvents SteelControl4 As SteelProject.SteelControl
    Friend WithEvents SteelControl5 As SteelProject.SteelControl
    Friend WithEvents SteelControl6 As SteelProject.SteelControl
    Friend WithEvents SteelControl7 As SteelProject.SteelControl
    Friend WithEvents SteelControl8 As SteelProject.SteelControl
    Friend WithEvents SteelControl9 As SteelProject.SteelControl
    Friend WithEvents SteelControl10 As SteelProject.SteelControl
    Friend WithEvents SteelControl11 As SteelProject.SteelControl
    Friend WithEvents SteelControl12 As SteelProject.SteelControl
    Friend WithEvents SteelControl13 As SteelProject.SteelControl
    Friend WithEvents SteelControl14 As SteelProject.SteelControl
    Friend WithEvents SteelControl15 As SteelProject.SteelControl
    Friend WithEvents SteelControl16 As SteelProject.SteelControl
    Friend WithEvents CtlCompEdit As CompEditControl.ctlCompEdit
    Friend WithEvents cfgSectLib As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GenShu1Lab1 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab2 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab3 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab4 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab5 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab6 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab7 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab8 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab9 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab10 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab11 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab12 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab13 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab14 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab15 As System.Windows.Forms.Label
    Friend WithEvents GenShu1Lab16 As System.Windows.Forms.Label
    Friend WithEvents HK1NumTxt1 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt2 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt3 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt4 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt5 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt6 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt7 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt8 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt9 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt10 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt11 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt12 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt13 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt14 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt15 As System.Windows.Forms.TextBox
    Friend WithEvents HK1NumTxt16 As System.Windows.Forms.TextBox
    Friend WithEvents Lab As System.Windows.Forms.Label
    Friend WithEvents butCountHook As System.Windows.Forms.Button
    Friend WithEvents butSelHookLib As System.Windows.Forms.Button
    Friend WithEvents butOk As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cfgSectLib = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.HK1NumTxt5 = New System.Windows.Forms.TextBox()
        Me.HK1NumTxt16 = New System.Windows.Forms.TextBox()
        Me.GenShu1Lab16 = New System.Windows.Forms.Label()
        Me.HK1NumTxt15 = New System.Windows.Forms.TextBox()
        Me.GenShu1Lab15 = New System.Windows.Forms.Label()
        Me.HK1NumTxt14 = New System.Windows.Forms.TextBox()
        Me.GenShu1Lab14 = New System.Windows.Forms.Label()
        Me.HK1NumTxt13 = New System.Windows.Forms.TextBox()
        Me.GenShu1Lab13 = New System.Windows.Forms.Label()
        Me.HK1NumTxt12 = New System.Windows.Forms.TextBox()
        Me.GenShu1Lab12 = New System.Windows.Forms.Label()
        Me.HK1NumTxt11 = New System.Windows.Forms.TextBox()
        Me.GenShu1Lab11 = New System.Windows.Forms.Label()
        Me.HK1NumTxt10 = New System.Windows.Forms.TextBox()
        Me.GenShu1Lab10 = New System.Windows.Forms.Label()
        Me.HK1NumTxt9 = New System.Windows.Forms.TextBox()
        Me.GenShu1Lab9 = New System.Windows.Forms.Label()
        Me.HK1NumTxt8 = New System.Windows.Forms.TextBox()
        Me.GenShu1Lab8 = New System.Windows.Forms.Label()
        Me.HK1NumTxt7 = New System.Windows.Forms.TextBox()
        Me.GenShu1Lab7 = New System.Windows.Forms.Label()
        Me.HK1NumTxt6 = New System.Windows.Forms.TextBox()
        Me.GenShu1Lab6 = New System.Windows.Forms.Label()
        Me.GenShu1Lab5 = New System.Windows.Forms.Label()
        Me.HK1NumTxt4 = New System.Windows.Forms.TextBox()
        Me.GenShu1Lab4 = New System.Windows.Forms.Label()
        Me.HK1NumTxt3 = New System.Windows.Forms.TextBox()
        Me.GenShu1Lab3 = New System.Windows.Forms.Label()
        Me.HK1NumTxt2 = New System.Windows.Forms.TextBox()
        Me.GenShu1Lab2 = New System.Windows.Forms.Label()
        Me.HK1NumTxt1 = New System.Windows.Forms.TextBox()
        Me.GenShu1Lab1 = New System.Windows.Forms.Label()
        Me.SteelControl16 = New SteelProject.SteelControl()
        Me.SteelControl15 = New SteelProject.SteelControl()
        Me.SteelControl14 = New SteelProject.SteelControl()
        Me.SteelControl13 = New SteelProject.SteelControl()
        Me.SteelControl12 = New SteelProject.SteelControl()
        Me.SteelControl11 = New SteelProject.SteelControl()
        Me.SteelControl10 = New SteelProject.SteelControl()
        Me.SteelControl9 = New SteelProject.SteelControl()
        Me.SteelControl8 = New SteelProject.SteelControl()
        Me.SteelControl7 = New SteelProject.SteelControl()
        Me.SteelControl6 = New SteelProject.SteelControl()
        Me.SteelControl5 = New SteelProject.SteelControl()
        Me.SteelControl4 = New SteelProject.SteelControl()
        Me.SteelControl3 = New SteelProject.SteelControl()
        Me.SteelControl2 = New SteelProject.SteelControl()
        Me.SteelControl1 = New SteelProject.SteelControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.Lab = New System.Windows.Forms.Label()
        Me.butOk = New System.Windows.Forms.Button()
        Me.CtlCompEdit = New CompEditControl.ctlCompEdit()
        Me.butCountHook = New System.Windows.Forms.Button()
        Me.butSelHookLib = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        CType(Me.cfgSectLib, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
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
        Me.cfgSectLib.Size = New System.Drawing.Size(192, 526)
        Me.cfgSectLib.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:宋体, 9pt;BackColor:ControlDarkDark;ForeColor:Info;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Focus{BackColor" & _
                                       ":ActiveCaption;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & _
                                       Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & _
                                       Global.Microsoft.VisualBasic.ChrW(9) & "")
        Me.cfgSectLib.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.HK1NumTxt5)
        Me.GroupBox1.Controls.Add(Me.HK1NumTxt16)
        Me.GroupBox1.Controls.Add(Me.GenShu1Lab16)
        Me.GroupBox1.Controls.Add(Me.HK1NumTxt15)
        Me.GroupBox1.Controls.Add(Me.GenShu1Lab15)
        Me.GroupBox1.Controls.Add(Me.HK1NumTxt14)
        Me.GroupBox1.Controls.Add(Me.GenShu1Lab14)
        Me.GroupBox1.Controls.Add(Me.HK1NumTxt13)
        Me.GroupBox1.Controls.Add(Me.GenShu1Lab13)
        Me.GroupBox1.Controls.Add(Me.HK1NumTxt12)
        Me.GroupBox1.Controls.Add(Me.GenShu1Lab12)
        Me.GroupBox1.Controls.Add(Me.HK1NumTxt11)
        Me.GroupBox1.Controls.Add(Me.GenShu1Lab11)
        Me.GroupBox1.Controls.Add(Me.HK1NumTxt10)
        Me.GroupBox1.Controls.Add(Me.GenShu1Lab10)
        Me.GroupBox1.Controls.Add(Me.HK1NumTxt9)
        Me.GroupBox1.Controls.Add(Me.GenShu1Lab9)
        Me.GroupBox1.Controls.Add(Me.HK1NumTxt8)
        Me.GroupBox1.Controls.Add(Me.GenShu1Lab8)
        Me.GroupBox1.Controls.Add(Me.HK1NumTxt7)
        Me.GroupBox1.Controls.Add(Me.GenShu1Lab7)
        Me.GroupBox1.Controls.Add(Me.HK1NumTxt6)
        Me.GroupBox1.Controls.Add(Me.GenShu1Lab6)
        Me.GroupBox1.Controls.Add(Me.GenShu1Lab5)
        Me.GroupBox1.Controls.Add(Me.HK1NumTxt4)
        Me.GroupBox1.Controls.Add(Me.GenShu1Lab4)
        Me.GroupBox1.Controls.Add(Me.HK1NumTxt3)
        Me.GroupBox1.Controls.Add(Me.GenShu1Lab3)
        Me.GroupBox1.Controls.Add(Me.HK1NumTxt2)
        Me.GroupBox1.Controls.Add(Me.GenShu1Lab2)
        Me.GroupBox1.Controls.Add(Me.HK1NumTxt1)
        Me.GroupBox1.Controls.Add(Me.GenShu1Lab1)
        Me.GroupBox1.Controls.Add(Me.SteelControl16)
        Me.GroupBox1.Controls.Add(Me.SteelControl15)
        Me.GroupBox1.Controls.Add(Me.SteelControl14)
        Me.GroupBox1.Controls.Add(Me.SteelControl13)
        Me.GroupBox1.Controls.Add(Me.SteelControl12)
        Me.GroupBox1.Controls.Add(Me.SteelControl11)
        Me.GroupBox1.Controls.Add(Me.SteelControl10)
        Me.GroupBox1.Controls.Add(Me.SteelControl9)
        Me.GroupBox1.Controls.Add(Me.SteelControl8)
        Me.GroupBox1.Controls.Add(Me.SteelControl7)
        Me.GroupBox1.Controls.Add(Me.SteelControl6)
        Me.GroupBox1.Controls.Add(Me.SteelControl5)
        Me.GroupBox1.Controls.Add(Me.SteelControl4)
        Me.GroupBox1.Controls.Add(Me.SteelControl3)
        Me.GroupBox1.Controls.Add(Me.SteelControl2)
        Me.GroupBox1.Controls.Add(Me.SteelControl1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(192, 230)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(584, 264)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'HK1NumTxt5
        '
        Me.HK1NumTxt5.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt5.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt5.Location = New System.Drawing.Point(49, 120)
        Me.HK1NumTxt5.Name = "HK1NumTxt5"
        Me.HK1NumTxt5.Size = New System.Drawing.Size(88, 14)
        Me.HK1NumTxt5.TabIndex = 5
        Me.HK1NumTxt5.Tag = "5"
        Me.HK1NumTxt5.Text = ""
        '
        'HK1NumTxt16
        '
        Me.HK1NumTxt16.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt16.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt16.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt16.Location = New System.Drawing.Point(480, 248)
        Me.HK1NumTxt16.Name = "HK1NumTxt16"
        Me.HK1NumTxt16.Size = New System.Drawing.Size(88, 14)
        Me.HK1NumTxt16.TabIndex = 45
        Me.HK1NumTxt16.Tag = "16"
        Me.HK1NumTxt16.Text = ""
        '
        'GenShu1Lab16
        '
        Me.GenShu1Lab16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu1Lab16.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab16.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab16.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab16.Location = New System.Drawing.Point(440, 248)
        Me.GenShu1Lab16.Name = "GenShu1Lab16"
        Me.GenShu1Lab16.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab16.TabIndex = 44
        Me.GenShu1Lab16.Text = "根数 ="
        '
        'HK1NumTxt15
        '
        Me.HK1NumTxt15.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt15.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt15.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt15.Location = New System.Drawing.Point(339, 248)
        Me.HK1NumTxt15.Name = "HK1NumTxt15"
        Me.HK1NumTxt15.Size = New System.Drawing.Size(94, 14)
        Me.HK1NumTxt15.TabIndex = 43
        Me.HK1NumTxt15.Tag = "15"
        Me.HK1NumTxt15.Text = ""
        '
        'GenShu1Lab15
        '
        Me.GenShu1Lab15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu1Lab15.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab15.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab15.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab15.Location = New System.Drawing.Point(296, 248)
        Me.GenShu1Lab15.Name = "GenShu1Lab15"
        Me.GenShu1Lab15.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab15.TabIndex = 42
        Me.GenShu1Lab15.Text = "根数 ="
        '
        'HK1NumTxt14
        '
        Me.HK1NumTxt14.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt14.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt14.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt14.Location = New System.Drawing.Point(195, 248)
        Me.HK1NumTxt14.Name = "HK1NumTxt14"
        Me.HK1NumTxt14.Size = New System.Drawing.Size(88, 14)
        Me.HK1NumTxt14.TabIndex = 41
        Me.HK1NumTxt14.Tag = "14"
        Me.HK1NumTxt14.Text = ""
        '
        'GenShu1Lab14
        '
        Me.GenShu1Lab14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu1Lab14.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab14.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab14.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab14.Location = New System.Drawing.Point(152, 248)
        Me.GenShu1Lab14.Name = "GenShu1Lab14"
        Me.GenShu1Lab14.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab14.TabIndex = 40
        Me.GenShu1Lab14.Text = "根数 ="
        '
        'HK1NumTxt13
        '
        Me.HK1NumTxt13.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt13.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt13.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt13.Location = New System.Drawing.Point(50, 248)
        Me.HK1NumTxt13.Name = "HK1NumTxt13"
        Me.HK1NumTxt13.Size = New System.Drawing.Size(88, 14)
        Me.HK1NumTxt13.TabIndex = 39
        Me.HK1NumTxt13.Tag = "13"
        Me.HK1NumTxt13.Text = ""
        '
        'GenShu1Lab13
        '
        Me.GenShu1Lab13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu1Lab13.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab13.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab13.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab13.Location = New System.Drawing.Point(6, 248)
        Me.GenShu1Lab13.Name = "GenShu1Lab13"
        Me.GenShu1Lab13.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab13.TabIndex = 38
        Me.GenShu1Lab13.Text = "根数 ="
        '
        'HK1NumTxt12
        '
        Me.HK1NumTxt12.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt12.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt12.Location = New System.Drawing.Point(480, 184)
        Me.HK1NumTxt12.Name = "HK1NumTxt12"
        Me.HK1NumTxt12.Size = New System.Drawing.Size(88, 14)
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
        Me.GenShu1Lab12.Location = New System.Drawing.Point(440, 184)
        Me.GenShu1Lab12.Name = "GenShu1Lab12"
        Me.GenShu1Lab12.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab12.TabIndex = 36
        Me.GenShu1Lab12.Text = "根数 ="
        '
        'HK1NumTxt11
        '
        Me.HK1NumTxt11.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt11.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt11.Location = New System.Drawing.Point(336, 184)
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
        Me.GenShu1Lab11.Location = New System.Drawing.Point(296, 184)
        Me.GenShu1Lab11.Name = "GenShu1Lab11"
        Me.GenShu1Lab11.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab11.TabIndex = 34
        Me.GenShu1Lab11.Text = "根数 ="
        '
        'HK1NumTxt10
        '
        Me.HK1NumTxt10.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt10.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt10.Location = New System.Drawing.Point(195, 184)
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
        Me.GenShu1Lab10.Location = New System.Drawing.Point(152, 184)
        Me.GenShu1Lab10.Name = "GenShu1Lab10"
        Me.GenShu1Lab10.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab10.TabIndex = 32
        Me.GenShu1Lab10.Text = "根数 ="
        '
        'HK1NumTxt9
        '
        Me.HK1NumTxt9.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt9.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt9.Location = New System.Drawing.Point(49, 184)
        Me.HK1NumTxt9.Name = "HK1NumTxt9"
        Me.HK1NumTxt9.Size = New System.Drawing.Size(88, 14)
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
        Me.GenShu1Lab9.Location = New System.Drawing.Point(6, 184)
        Me.GenShu1Lab9.Name = "GenShu1Lab9"
        Me.GenShu1Lab9.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab9.TabIndex = 30
        Me.GenShu1Lab9.Text = "根数 ="
        '
        'HK1NumTxt8
        '
        Me.HK1NumTxt8.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt8.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt8.Location = New System.Drawing.Point(480, 120)
        Me.HK1NumTxt8.Name = "HK1NumTxt8"
        Me.HK1NumTxt8.Size = New System.Drawing.Size(94, 14)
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
        Me.GenShu1Lab8.Location = New System.Drawing.Point(440, 120)
        Me.GenShu1Lab8.Name = "GenShu1Lab8"
        Me.GenShu1Lab8.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab8.TabIndex = 28
        Me.GenShu1Lab8.Text = "根数 ="
        '
        'HK1NumTxt7
        '
        Me.HK1NumTxt7.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt7.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt7.Location = New System.Drawing.Point(336, 120)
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
        Me.GenShu1Lab7.Location = New System.Drawing.Point(296, 120)
        Me.GenShu1Lab7.Name = "GenShu1Lab7"
        Me.GenShu1Lab7.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab7.TabIndex = 26
        Me.GenShu1Lab7.Text = "根数 ="
        '
        'HK1NumTxt6
        '
        Me.HK1NumTxt6.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt6.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt6.Location = New System.Drawing.Point(195, 120)
        Me.HK1NumTxt6.Name = "HK1NumTxt6"
        Me.HK1NumTxt6.Size = New System.Drawing.Size(94, 14)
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
        Me.GenShu1Lab6.Location = New System.Drawing.Point(152, 120)
        Me.GenShu1Lab6.Name = "GenShu1Lab6"
        Me.GenShu1Lab6.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab6.TabIndex = 24
        Me.GenShu1Lab6.Text = "根数 ="
        '
        'GenShu1Lab5
        '
        Me.GenShu1Lab5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GenShu1Lab5.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab5.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab5.Location = New System.Drawing.Point(6, 120)
        Me.GenShu1Lab5.Name = "GenShu1Lab5"
        Me.GenShu1Lab5.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab5.TabIndex = 4
        Me.GenShu1Lab5.Text = "根数 ="
        '
        'HK1NumTxt4
        '
        Me.HK1NumTxt4.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt4.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt4.Location = New System.Drawing.Point(480, 56)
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
        Me.GenShu1Lab4.Location = New System.Drawing.Point(440, 56)
        Me.GenShu1Lab4.Name = "GenShu1Lab4"
        Me.GenShu1Lab4.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab4.TabIndex = 22
        Me.GenShu1Lab4.Text = "根数 ="
        '
        'HK1NumTxt3
        '
        Me.HK1NumTxt3.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt3.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt3.Location = New System.Drawing.Point(336, 56)
        Me.HK1NumTxt3.Name = "HK1NumTxt3"
        Me.HK1NumTxt3.Size = New System.Drawing.Size(88, 14)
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
        Me.GenShu1Lab3.Location = New System.Drawing.Point(296, 56)
        Me.GenShu1Lab3.Name = "GenShu1Lab3"
        Me.GenShu1Lab3.Size = New System.Drawing.Size(56, 14)
        Me.GenShu1Lab3.TabIndex = 20
        Me.GenShu1Lab3.Text = "根数 ="
        '
        'HK1NumTxt2
        '
        Me.HK1NumTxt2.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt2.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt2.Location = New System.Drawing.Point(192, 56)
        Me.HK1NumTxt2.Name = "HK1NumTxt2"
        Me.HK1NumTxt2.Size = New System.Drawing.Size(96, 14)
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
        Me.GenShu1Lab2.Location = New System.Drawing.Point(152, 56)
        Me.GenShu1Lab2.Name = "GenShu1Lab2"
        Me.GenShu1Lab2.Size = New System.Drawing.Size(64, 14)
        Me.GenShu1Lab2.TabIndex = 18
        Me.GenShu1Lab2.Text = "根数 ="
        '
        'HK1NumTxt1
        '
        Me.HK1NumTxt1.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt1.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt1.Location = New System.Drawing.Point(48, 56)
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
        Me.GenShu1Lab1.Location = New System.Drawing.Point(6, 56)
        Me.GenShu1Lab1.Name = "GenShu1Lab1"
        Me.GenShu1Lab1.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab1.TabIndex = 16
        Me.GenShu1Lab1.Text = "根数 ="
        '
        'SteelControl16
        '
        Me.SteelControl16.Location = New System.Drawing.Point(440, 200)
        Me.SteelControl16.Name = "SteelControl16"
        Me.SteelControl16.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl16.TabIndex = 15
        Me.SteelControl16.Tag = "16"
        '
        'SteelControl15
        '
        Me.SteelControl15.Location = New System.Drawing.Point(295, 200)
        Me.SteelControl15.Name = "SteelControl15"
        Me.SteelControl15.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl15.TabIndex = 14
        Me.SteelControl15.Tag = "15"
        '
        'SteelControl14
        '
        Me.SteelControl14.Location = New System.Drawing.Point(150, 200)
        Me.SteelControl14.Name = "SteelControl14"
        Me.SteelControl14.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl14.TabIndex = 13
        Me.SteelControl14.Tag = "14"
        '
        'SteelControl13
        '
        Me.SteelControl13.Location = New System.Drawing.Point(5, 200)
        Me.SteelControl13.Name = "SteelControl13"
        Me.SteelControl13.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl13.TabIndex = 12
        Me.SteelControl13.Tag = "13"
        '
        'SteelControl12
        '
        Me.SteelControl12.Location = New System.Drawing.Point(440, 136)
        Me.SteelControl12.Name = "SteelControl12"
        Me.SteelControl12.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl12.TabIndex = 11
        Me.SteelControl12.Tag = "12"
        '
        'SteelControl11
        '
        Me.SteelControl11.Location = New System.Drawing.Point(295, 136)
        Me.SteelControl11.Name = "SteelControl11"
        Me.SteelControl11.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl11.TabIndex = 10
        Me.SteelControl11.Tag = "11"
        '
        'SteelControl10
        '
        Me.SteelControl10.Location = New System.Drawing.Point(150, 136)
        Me.SteelControl10.Name = "SteelControl10"
        Me.SteelControl10.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl10.TabIndex = 9
        Me.SteelControl10.Tag = "10"
        '
        'SteelControl9
        '
        Me.SteelControl9.Location = New System.Drawing.Point(5, 136)
        Me.SteelControl9.Name = "SteelControl9"
        Me.SteelControl9.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl9.TabIndex = 8
        Me.SteelControl9.Tag = "9"
        '
        'SteelControl8
        '
        Me.SteelControl8.Location = New System.Drawing.Point(440, 72)
        Me.SteelControl8.Name = "SteelControl8"
        Me.SteelControl8.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl8.TabIndex = 7
        Me.SteelControl8.Tag = "8"
        '
        'SteelControl7
        '
        Me.SteelControl7.Location = New System.Drawing.Point(295, 72)
        Me.SteelControl7.Name = "SteelControl7"
        Me.SteelControl7.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl7.TabIndex = 6
        Me.SteelControl7.Tag = "7"
        '
        'SteelControl6
        '
        Me.SteelControl6.Location = New System.Drawing.Point(150, 72)
        Me.SteelControl6.Name = "SteelControl6"
        Me.SteelControl6.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl6.TabIndex = 5
        Me.SteelControl6.Tag = "6"
        '
        'SteelControl5
        '
        Me.SteelControl5.Location = New System.Drawing.Point(5, 72)
        Me.SteelControl5.Name = "SteelControl5"
        Me.SteelControl5.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl5.TabIndex = 4
        Me.SteelControl5.Tag = "5"
        '
        'SteelControl4
        '
        Me.SteelControl4.Location = New System.Drawing.Point(440, 8)
        Me.SteelControl4.Name = "SteelControl4"
        Me.SteelControl4.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl4.TabIndex = 3
        Me.SteelControl4.Tag = "4"
        '
        'SteelControl3
        '
        Me.SteelControl3.Location = New System.Drawing.Point(295, 8)
        Me.SteelControl3.Name = "SteelControl3"
        Me.SteelControl3.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl3.TabIndex = 2
        Me.SteelControl3.Tag = "3"
        '
        'SteelControl2
        '
        Me.SteelControl2.Location = New System.Drawing.Point(150, 8)
        Me.SteelControl2.Name = "SteelControl2"
        Me.SteelControl2.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl2.TabIndex = 1
        Me.SteelControl2.Tag = "2"
        '
        'SteelControl1
        '
        Me.SteelControl1.Location = New System.Drawing.Point(5, 8)
        Me.SteelControl1.Name = "SteelControl1"
        Me.SteelControl1.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl1.TabIndex = 0
        Me.SteelControl1.Tag = "1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.butCancel)
        Me.Panel1.Controls.Add(Me.Lab)
        Me.Panel1.Controls.Add(Me.butOk)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(192, 494)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(584, 32)
        Me.Panel1.TabIndex = 2
        '
        'butCancel
        '
        Me.butCancel.Location = New System.Drawing.Point(515, 5)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(64, 24)
        Me.butCancel.TabIndex = 2
        Me.butCancel.Text = "取消"
        '
        'Lab
        '
        Me.Lab.Location = New System.Drawing.Point(8, 8)
        Me.Lab.Name = "Lab"
        Me.Lab.Size = New System.Drawing.Size(424, 24)
        Me.Lab.TabIndex = 1
        '
        'butOk
        '
        Me.butOk.Location = New System.Drawing.Point(447, 5)
        Me.butOk.Name = "butOk"
        Me.butOk.Size = New System.Drawing.Size(64, 24)
        Me.butOk.TabIndex = 0
        Me.butOk.Text = "确定"
        '
        'CtlCompEdit
        '
        Me.CtlCompEdit.BackColor = System.Drawing.SystemColors.Control
        Me.CtlCompEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlCompEdit.Location = New System.Drawing.Point(192, 0)
        Me.CtlCompEdit.Name = "CtlCompEdit"
        Me.CtlCompEdit.sHookLibName = ""
        Me.CtlCompEdit.Size = New System.Drawing.Size(560, 230)
        Me.CtlCompEdit.sLibDir = ""
        Me.CtlCompEdit.TabIndex = 3
        '
        'butCountHook
        '
        Me.butCountHook.Location = New System.Drawing.Point(0, 120)
        Me.butCountHook.Name = "butCountHook"
        Me.butCountHook.Size = New System.Drawing.Size(24, 112)
        Me.butCountHook.TabIndex = 4
        Me.butCountHook.Text = "计算"
        '
        'butSelHookLib
        '
        Me.butSelHookLib.Location = New System.Drawing.Point(0, 0)
        Me.butSelHookLib.Name = "butSelHookLib"
        Me.butSelHookLib.Size = New System.Drawing.Size(24, 120)
        Me.butSelHookLib.TabIndex = 5
        Me.butSelHookLib.Text = "选择截面"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.butCountHook)
        Me.Panel2.Controls.Add(Me.butSelHookLib)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(752, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(24, 230)
        Me.Panel2.TabIndex = 0
        '
        'Frm_BrowseSect
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(776, 526)
        Me.Controls.Add(Me.CtlCompEdit)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cfgSectLib)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Frm_BrowseSect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "编辑浏览截面类型"
        CType(Me.cfgSectLib, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
