Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cfgSectLib = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtHKType1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtHKType16 = New System.Windows.Forms.TextBox
        Me.txtHKType15 = New System.Windows.Forms.TextBox
        Me.txtHKType14 = New System.Windows.Forms.TextBox
        Me.txtHKType13 = New System.Windows.Forms.TextBox
        Me.txtHKType12 = New System.Windows.Forms.TextBox
        Me.txtHKType11 = New System.Windows.Forms.TextBox
        Me.txtHKType10 = New System.Windows.Forms.TextBox
        Me.txtHKType9 = New System.Windows.Forms.TextBox
        Me.txtHKType8 = New System.Windows.Forms.TextBox
        Me.txtHKType7 = New System.Windows.Forms.TextBox
        Me.txtHKType6 = New System.Windows.Forms.TextBox
        Me.txtHKType5 = New System.Windows.Forms.TextBox
        Me.txtHKType4 = New System.Windows.Forms.TextBox
        Me.txtHKType3 = New System.Windows.Forms.TextBox
        Me.txtHKType2 = New System.Windows.Forms.TextBox
        Me.HK1NumTxt5 = New System.Windows.Forms.TextBox
        Me.HK1NumTxt16 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab16 = New System.Windows.Forms.Label
        Me.HK1NumTxt15 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab15 = New System.Windows.Forms.Label
        Me.HK1NumTxt14 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab14 = New System.Windows.Forms.Label
        Me.HK1NumTxt13 = New System.Windows.Forms.TextBox
        Me.GenShu1Lab13 = New System.Windows.Forms.Label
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
        Me.SteelControl16 = New SteelProject.SteelControl
        Me.SteelControl15 = New SteelProject.SteelControl
        Me.SteelControl14 = New SteelProject.SteelControl
        Me.SteelControl13 = New SteelProject.SteelControl
        Me.SteelControl12 = New SteelProject.SteelControl
        Me.SteelControl11 = New SteelProject.SteelControl
        Me.SteelControl10 = New SteelProject.SteelControl
        Me.SteelControl9 = New SteelProject.SteelControl
        Me.SteelControl8 = New SteelProject.SteelControl
        Me.SteelControl7 = New SteelProject.SteelControl
        Me.SteelControl6 = New SteelProject.SteelControl
        Me.SteelControl4 = New SteelProject.SteelControl
        Me.SteelControl3 = New SteelProject.SteelControl
        Me.SteelControl2 = New SteelProject.SteelControl
        Me.SteelControl5 = New SteelProject.SteelControl
        Me.SteelControl1 = New SteelProject.SteelControl
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.CtlCompEdit = New CompEditControl.ctlCompEdit
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.butCountHook = New System.Windows.Forms.Button
        Me.butSelHookLib = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButCancel = New System.Windows.Forms.Button
        Me.Lab = New System.Windows.Forms.Label
        Me.butOk = New System.Windows.Forms.Button
        CType(Me.cfgSectLib, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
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
        Me.cfgSectLib.Size = New System.Drawing.Size(192, 614)
        Me.cfgSectLib.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:宋体, 9pt;BackColor:ControlDarkDark;ForeColor:Info;}" & vbTab & _
            "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & vbTab & _
            "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Focus{BackColor:ActiveCaption;}" & vbTab & _
            "Search{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Frozen{BackColor:Beige;}" & vbTab & _
            "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & vbTab & _
            "GrandTotal{BackColor:Black;ForeColor:White;}" & vbTab & _
            "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab)
        Me.cfgSectLib.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtHKType1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtHKType16)
        Me.GroupBox1.Controls.Add(Me.txtHKType15)
        Me.GroupBox1.Controls.Add(Me.txtHKType14)
        Me.GroupBox1.Controls.Add(Me.txtHKType13)
        Me.GroupBox1.Controls.Add(Me.txtHKType12)
        Me.GroupBox1.Controls.Add(Me.txtHKType11)
        Me.GroupBox1.Controls.Add(Me.txtHKType10)
        Me.GroupBox1.Controls.Add(Me.txtHKType9)
        Me.GroupBox1.Controls.Add(Me.txtHKType8)
        Me.GroupBox1.Controls.Add(Me.txtHKType7)
        Me.GroupBox1.Controls.Add(Me.txtHKType6)
        Me.GroupBox1.Controls.Add(Me.txtHKType5)
        Me.GroupBox1.Controls.Add(Me.txtHKType4)
        Me.GroupBox1.Controls.Add(Me.txtHKType3)
        Me.GroupBox1.Controls.Add(Me.txtHKType2)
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
        Me.GroupBox1.Controls.Add(Me.SteelControl4)
        Me.GroupBox1.Controls.Add(Me.SteelControl3)
        Me.GroupBox1.Controls.Add(Me.SteelControl2)
        Me.GroupBox1.Controls.Add(Me.SteelControl5)
        Me.GroupBox1.Controls.Add(Me.SteelControl1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(192, 222)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(592, 360)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'txtHKType1
        '
        Me.txtHKType1.Location = New System.Drawing.Point(60, 72)
        Me.txtHKType1.Name = "txtHKType1"
        Me.txtHKType1.Size = New System.Drawing.Size(88, 21)
        Me.txtHKType1.TabIndex = 46
        Me.txtHKType1.Tag = "1"
        Me.txtHKType1.Text = "TextBox1"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "箍筋类型"
        '
        'txtHKType16
        '
        Me.txtHKType16.Location = New System.Drawing.Point(496, 336)
        Me.txtHKType16.Name = "txtHKType16"
        Me.txtHKType16.Size = New System.Drawing.Size(88, 21)
        Me.txtHKType16.TabIndex = 61
        Me.txtHKType16.Tag = "16"
        Me.txtHKType16.Text = "TextBox16"
        '
        'txtHKType15
        '
        Me.txtHKType15.Location = New System.Drawing.Point(351, 336)
        Me.txtHKType15.Name = "txtHKType15"
        Me.txtHKType15.Size = New System.Drawing.Size(88, 21)
        Me.txtHKType15.TabIndex = 60
        Me.txtHKType15.Tag = "15"
        Me.txtHKType15.Text = "TextBox15"
        '
        'txtHKType14
        '
        Me.txtHKType14.Location = New System.Drawing.Point(206, 336)
        Me.txtHKType14.Name = "txtHKType14"
        Me.txtHKType14.Size = New System.Drawing.Size(88, 21)
        Me.txtHKType14.TabIndex = 59
        Me.txtHKType14.Tag = "14"
        Me.txtHKType14.Text = "TextBox14"
        '
        'txtHKType13
        '
        Me.txtHKType13.Location = New System.Drawing.Point(60, 336)
        Me.txtHKType13.Name = "txtHKType13"
        Me.txtHKType13.Size = New System.Drawing.Size(88, 21)
        Me.txtHKType13.TabIndex = 58
        Me.txtHKType13.Tag = "13"
        Me.txtHKType13.Text = "TextBox13"
        '
        'txtHKType12
        '
        Me.txtHKType12.Location = New System.Drawing.Point(496, 248)
        Me.txtHKType12.Name = "txtHKType12"
        Me.txtHKType12.Size = New System.Drawing.Size(88, 21)
        Me.txtHKType12.TabIndex = 57
        Me.txtHKType12.Tag = "12"
        Me.txtHKType12.Text = "TextBox12"
        '
        'txtHKType11
        '
        Me.txtHKType11.Location = New System.Drawing.Point(351, 248)
        Me.txtHKType11.Name = "txtHKType11"
        Me.txtHKType11.Size = New System.Drawing.Size(88, 21)
        Me.txtHKType11.TabIndex = 56
        Me.txtHKType11.Tag = "11"
        Me.txtHKType11.Text = "TextBox11"
        '
        'txtHKType10
        '
        Me.txtHKType10.Location = New System.Drawing.Point(206, 248)
        Me.txtHKType10.Name = "txtHKType10"
        Me.txtHKType10.Size = New System.Drawing.Size(88, 21)
        Me.txtHKType10.TabIndex = 55
        Me.txtHKType10.Tag = "10"
        Me.txtHKType10.Text = "TextBox10"
        '
        'txtHKType9
        '
        Me.txtHKType9.Location = New System.Drawing.Point(60, 248)
        Me.txtHKType9.Name = "txtHKType9"
        Me.txtHKType9.Size = New System.Drawing.Size(88, 21)
        Me.txtHKType9.TabIndex = 54
        Me.txtHKType9.Tag = "9"
        Me.txtHKType9.Text = "TextBox9"
        '
        'txtHKType8
        '
        Me.txtHKType8.Location = New System.Drawing.Point(496, 160)
        Me.txtHKType8.Name = "txtHKType8"
        Me.txtHKType8.Size = New System.Drawing.Size(88, 21)
        Me.txtHKType8.TabIndex = 53
        Me.txtHKType8.Tag = "8"
        Me.txtHKType8.Text = "TextBox8"
        '
        'txtHKType7
        '
        Me.txtHKType7.Location = New System.Drawing.Point(351, 160)
        Me.txtHKType7.Name = "txtHKType7"
        Me.txtHKType7.Size = New System.Drawing.Size(88, 21)
        Me.txtHKType7.TabIndex = 52
        Me.txtHKType7.Tag = "7"
        Me.txtHKType7.Text = "TextBox7"
        '
        'txtHKType6
        '
        Me.txtHKType6.Location = New System.Drawing.Point(206, 160)
        Me.txtHKType6.Name = "txtHKType6"
        Me.txtHKType6.Size = New System.Drawing.Size(88, 21)
        Me.txtHKType6.TabIndex = 51
        Me.txtHKType6.Tag = "6"
        Me.txtHKType6.Text = "TextBox6"
        '
        'txtHKType5
        '
        Me.txtHKType5.Location = New System.Drawing.Point(60, 160)
        Me.txtHKType5.Name = "txtHKType5"
        Me.txtHKType5.Size = New System.Drawing.Size(88, 21)
        Me.txtHKType5.TabIndex = 50
        Me.txtHKType5.Tag = "5"
        Me.txtHKType5.Text = "TextBox5"
        '
        'txtHKType4
        '
        Me.txtHKType4.Location = New System.Drawing.Point(496, 72)
        Me.txtHKType4.Name = "txtHKType4"
        Me.txtHKType4.Size = New System.Drawing.Size(88, 21)
        Me.txtHKType4.TabIndex = 49
        Me.txtHKType4.Tag = "4"
        Me.txtHKType4.Text = "TextBox4"
        '
        'txtHKType3
        '
        Me.txtHKType3.Location = New System.Drawing.Point(351, 72)
        Me.txtHKType3.Name = "txtHKType3"
        Me.txtHKType3.Size = New System.Drawing.Size(88, 21)
        Me.txtHKType3.TabIndex = 48
        Me.txtHKType3.Tag = "3"
        Me.txtHKType3.Text = "TextBox3"
        '
        'txtHKType2
        '
        Me.txtHKType2.Location = New System.Drawing.Point(206, 72)
        Me.txtHKType2.Name = "txtHKType2"
        Me.txtHKType2.Size = New System.Drawing.Size(88, 21)
        Me.txtHKType2.TabIndex = 47
        Me.txtHKType2.Tag = "2"
        Me.txtHKType2.Text = "TextBox2"
        '
        'HK1NumTxt5
        '
        Me.HK1NumTxt5.BackColor = System.Drawing.SystemColors.MenuText
        Me.HK1NumTxt5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HK1NumTxt5.ForeColor = System.Drawing.Color.Red
        Me.HK1NumTxt5.Location = New System.Drawing.Point(48, 144)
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
        Me.HK1NumTxt16.Location = New System.Drawing.Point(480, 320)
        Me.HK1NumTxt16.Name = "HK1NumTxt16"
        Me.HK1NumTxt16.Size = New System.Drawing.Size(88, 14)
        Me.HK1NumTxt16.TabIndex = 45
        Me.HK1NumTxt16.Tag = "16"
        Me.HK1NumTxt16.Text = ""
        '
        'GenShu1Lab16
        '
        Me.GenShu1Lab16.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab16.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab16.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab16.Location = New System.Drawing.Point(440, 320)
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
        Me.HK1NumTxt15.Location = New System.Drawing.Point(336, 320)
        Me.HK1NumTxt15.Name = "HK1NumTxt15"
        Me.HK1NumTxt15.Size = New System.Drawing.Size(94, 14)
        Me.HK1NumTxt15.TabIndex = 43
        Me.HK1NumTxt15.Tag = "15"
        Me.HK1NumTxt15.Text = ""
        '
        'GenShu1Lab15
        '
        Me.GenShu1Lab15.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab15.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab15.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab15.Location = New System.Drawing.Point(296, 320)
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
        Me.HK1NumTxt14.Location = New System.Drawing.Point(192, 320)
        Me.HK1NumTxt14.Name = "HK1NumTxt14"
        Me.HK1NumTxt14.Size = New System.Drawing.Size(88, 14)
        Me.HK1NumTxt14.TabIndex = 41
        Me.HK1NumTxt14.Tag = "14"
        Me.HK1NumTxt14.Text = ""
        '
        'GenShu1Lab14
        '
        Me.GenShu1Lab14.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab14.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab14.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab14.Location = New System.Drawing.Point(152, 320)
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
        Me.HK1NumTxt13.Location = New System.Drawing.Point(48, 320)
        Me.HK1NumTxt13.Name = "HK1NumTxt13"
        Me.HK1NumTxt13.Size = New System.Drawing.Size(88, 14)
        Me.HK1NumTxt13.TabIndex = 39
        Me.HK1NumTxt13.Tag = "13"
        Me.HK1NumTxt13.Text = ""
        '
        'GenShu1Lab13
        '
        Me.GenShu1Lab13.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab13.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab13.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab13.Location = New System.Drawing.Point(6, 320)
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
        Me.HK1NumTxt12.Location = New System.Drawing.Point(480, 232)
        Me.HK1NumTxt12.Name = "HK1NumTxt12"
        Me.HK1NumTxt12.Size = New System.Drawing.Size(88, 14)
        Me.HK1NumTxt12.TabIndex = 37
        Me.HK1NumTxt12.Tag = "12"
        Me.HK1NumTxt12.Text = ""
        '
        'GenShu1Lab12
        '
        Me.GenShu1Lab12.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab12.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab12.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab12.Location = New System.Drawing.Point(440, 232)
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
        Me.HK1NumTxt11.Location = New System.Drawing.Point(336, 232)
        Me.HK1NumTxt11.Name = "HK1NumTxt11"
        Me.HK1NumTxt11.Size = New System.Drawing.Size(94, 14)
        Me.HK1NumTxt11.TabIndex = 35
        Me.HK1NumTxt11.Tag = "11"
        Me.HK1NumTxt11.Text = ""
        '
        'GenShu1Lab11
        '
        Me.GenShu1Lab11.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab11.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab11.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab11.Location = New System.Drawing.Point(296, 232)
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
        Me.HK1NumTxt10.Location = New System.Drawing.Point(192, 232)
        Me.HK1NumTxt10.Name = "HK1NumTxt10"
        Me.HK1NumTxt10.Size = New System.Drawing.Size(88, 14)
        Me.HK1NumTxt10.TabIndex = 33
        Me.HK1NumTxt10.Tag = "10"
        Me.HK1NumTxt10.Text = ""
        '
        'GenShu1Lab10
        '
        Me.GenShu1Lab10.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab10.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab10.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab10.Location = New System.Drawing.Point(152, 232)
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
        Me.HK1NumTxt9.Location = New System.Drawing.Point(48, 232)
        Me.HK1NumTxt9.Name = "HK1NumTxt9"
        Me.HK1NumTxt9.Size = New System.Drawing.Size(88, 14)
        Me.HK1NumTxt9.TabIndex = 31
        Me.HK1NumTxt9.Tag = "9"
        Me.HK1NumTxt9.Text = ""
        '
        'GenShu1Lab9
        '
        Me.GenShu1Lab9.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab9.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab9.Location = New System.Drawing.Point(8, 232)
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
        Me.HK1NumTxt8.Location = New System.Drawing.Point(480, 144)
        Me.HK1NumTxt8.Name = "HK1NumTxt8"
        Me.HK1NumTxt8.Size = New System.Drawing.Size(94, 14)
        Me.HK1NumTxt8.TabIndex = 29
        Me.HK1NumTxt8.Tag = "8"
        Me.HK1NumTxt8.Text = ""
        '
        'GenShu1Lab8
        '
        Me.GenShu1Lab8.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab8.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab8.Location = New System.Drawing.Point(440, 144)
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
        Me.HK1NumTxt7.Location = New System.Drawing.Point(336, 144)
        Me.HK1NumTxt7.Name = "HK1NumTxt7"
        Me.HK1NumTxt7.Size = New System.Drawing.Size(94, 14)
        Me.HK1NumTxt7.TabIndex = 27
        Me.HK1NumTxt7.Tag = "7"
        Me.HK1NumTxt7.Text = ""
        '
        'GenShu1Lab7
        '
        Me.GenShu1Lab7.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab7.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab7.Location = New System.Drawing.Point(296, 144)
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
        Me.HK1NumTxt6.Location = New System.Drawing.Point(192, 144)
        Me.HK1NumTxt6.Name = "HK1NumTxt6"
        Me.HK1NumTxt6.Size = New System.Drawing.Size(94, 14)
        Me.HK1NumTxt6.TabIndex = 25
        Me.HK1NumTxt6.Tag = "6"
        Me.HK1NumTxt6.Text = ""
        '
        'GenShu1Lab6
        '
        Me.GenShu1Lab6.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab6.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab6.Location = New System.Drawing.Point(152, 144)
        Me.GenShu1Lab6.Name = "GenShu1Lab6"
        Me.GenShu1Lab6.Size = New System.Drawing.Size(60, 14)
        Me.GenShu1Lab6.TabIndex = 24
        Me.GenShu1Lab6.Text = "根数 ="
        '
        'GenShu1Lab5
        '
        Me.GenShu1Lab5.BackColor = System.Drawing.Color.Black
        Me.GenShu1Lab5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GenShu1Lab5.ForeColor = System.Drawing.Color.Aqua
        Me.GenShu1Lab5.Location = New System.Drawing.Point(6, 144)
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
        Me.SteelControl16.Location = New System.Drawing.Point(440, 272)
        Me.SteelControl16.Name = "SteelControl16"
        Me.SteelControl16.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl16.TabIndex = 15
        Me.SteelControl16.Tag = "16"
        '
        'SteelControl15
        '
        Me.SteelControl15.Location = New System.Drawing.Point(295, 272)
        Me.SteelControl15.Name = "SteelControl15"
        Me.SteelControl15.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl15.TabIndex = 14
        Me.SteelControl15.Tag = "15"
        '
        'SteelControl14
        '
        Me.SteelControl14.Location = New System.Drawing.Point(150, 272)
        Me.SteelControl14.Name = "SteelControl14"
        Me.SteelControl14.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl14.TabIndex = 13
        Me.SteelControl14.Tag = "14"
        '
        'SteelControl13
        '
        Me.SteelControl13.Location = New System.Drawing.Point(5, 272)
        Me.SteelControl13.Name = "SteelControl13"
        Me.SteelControl13.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl13.TabIndex = 12
        Me.SteelControl13.Tag = "13"
        '
        'SteelControl12
        '
        Me.SteelControl12.Location = New System.Drawing.Point(440, 184)
        Me.SteelControl12.Name = "SteelControl12"
        Me.SteelControl12.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl12.TabIndex = 11
        Me.SteelControl12.Tag = "12"
        '
        'SteelControl11
        '
        Me.SteelControl11.Location = New System.Drawing.Point(295, 184)
        Me.SteelControl11.Name = "SteelControl11"
        Me.SteelControl11.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl11.TabIndex = 10
        Me.SteelControl11.Tag = "11"
        '
        'SteelControl10
        '
        Me.SteelControl10.Location = New System.Drawing.Point(150, 184)
        Me.SteelControl10.Name = "SteelControl10"
        Me.SteelControl10.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl10.TabIndex = 9
        Me.SteelControl10.Tag = "10"
        '
        'SteelControl9
        '
        Me.SteelControl9.Location = New System.Drawing.Point(5, 184)
        Me.SteelControl9.Name = "SteelControl9"
        Me.SteelControl9.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl9.TabIndex = 8
        Me.SteelControl9.Tag = "9"
        '
        'SteelControl8
        '
        Me.SteelControl8.Location = New System.Drawing.Point(440, 96)
        Me.SteelControl8.Name = "SteelControl8"
        Me.SteelControl8.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl8.TabIndex = 7
        Me.SteelControl8.Tag = "8"
        '
        'SteelControl7
        '
        Me.SteelControl7.Location = New System.Drawing.Point(295, 96)
        Me.SteelControl7.Name = "SteelControl7"
        Me.SteelControl7.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl7.TabIndex = 6
        Me.SteelControl7.Tag = "7"
        '
        'SteelControl6
        '
        Me.SteelControl6.Location = New System.Drawing.Point(150, 96)
        Me.SteelControl6.Name = "SteelControl6"
        Me.SteelControl6.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl6.TabIndex = 5
        Me.SteelControl6.Tag = "6"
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
        'SteelControl5
        '
        Me.SteelControl5.Location = New System.Drawing.Point(5, 96)
        Me.SteelControl5.Name = "SteelControl5"
        Me.SteelControl5.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl5.TabIndex = 4
        Me.SteelControl5.Tag = "5"
        '
        'SteelControl1
        '
        Me.SteelControl1.Location = New System.Drawing.Point(5, 8)
        Me.SteelControl1.Name = "SteelControl1"
        Me.SteelControl1.Size = New System.Drawing.Size(144, 63)
        Me.SteelControl1.TabIndex = 0
        Me.SteelControl1.Tag = "1"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 342)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 65
        Me.Label4.Text = "箍筋类型"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 253)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 64
        Me.Label3.Text = "箍筋类型"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 165)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 63
        Me.Label2.Text = "箍筋类型"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(151, 340)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.TabIndex = 69
        Me.Label8.Text = "箍筋类型"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(151, 252)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 68
        Me.Label7.Text = "箍筋类型"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(151, 165)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 67
        Me.Label6.Text = "箍筋类型"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(151, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "箍筋类型"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(296, 77)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 16)
        Me.Label9.TabIndex = 70
        Me.Label9.Text = "箍筋类型"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(296, 342)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 16)
        Me.Label12.TabIndex = 73
        Me.Label12.Text = "箍筋类型"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(296, 254)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 16)
        Me.Label11.TabIndex = 72
        Me.Label11.Text = "箍筋类型"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(296, 165)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 16)
        Me.Label10.TabIndex = 71
        Me.Label10.Text = "箍筋类型"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(441, 342)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(56, 16)
        Me.Label16.TabIndex = 66
        Me.Label16.Text = "箍筋类型"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(440, 253)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 16)
        Me.Label15.TabIndex = 65
        Me.Label15.Text = "箍筋类型"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(440, 165)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 16)
        Me.Label14.TabIndex = 64
        Me.Label14.Text = "箍筋类型"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(440, 77)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 16)
        Me.Label13.TabIndex = 63
        Me.Label13.Text = "箍筋类型"
        '
        'CtlCompEdit
        '
        Me.CtlCompEdit.BackColor = System.Drawing.SystemColors.Control
        Me.CtlCompEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlCompEdit.Location = New System.Drawing.Point(192, 0)
        Me.CtlCompEdit.Name = "CtlCompEdit"
        Me.CtlCompEdit.sHookLibName = ""
        Me.CtlCompEdit.Size = New System.Drawing.Size(568, 222)
        Me.CtlCompEdit.sLibDir = ""
        Me.CtlCompEdit.TabIndex = 6
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.butCountHook)
        Me.Panel2.Controls.Add(Me.butSelHookLib)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(760, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(24, 222)
        Me.Panel2.TabIndex = 7
        '
        'butCountHook
        '
        Me.butCountHook.Location = New System.Drawing.Point(0, 128)
        Me.butCountHook.Name = "butCountHook"
        Me.butCountHook.Size = New System.Drawing.Size(24, 96)
        Me.butCountHook.TabIndex = 4
        Me.butCountHook.Text = "计算"
        '
        'butSelHookLib
        '
        Me.butSelHookLib.Location = New System.Drawing.Point(0, 0)
        Me.butSelHookLib.Name = "butSelHookLib"
        Me.butSelHookLib.Size = New System.Drawing.Size(24, 128)
        Me.butSelHookLib.TabIndex = 5
        Me.butSelHookLib.Text = "选择截面"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButCancel)
        Me.Panel1.Controls.Add(Me.Lab)
        Me.Panel1.Controls.Add(Me.butOk)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(192, 582)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(592, 32)
        Me.Panel1.TabIndex = 8
        '
        'ButCancel
        '
        Me.ButCancel.Location = New System.Drawing.Point(526, 5)
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.Size = New System.Drawing.Size(64, 24)
        Me.ButCancel.TabIndex = 2
        Me.ButCancel.Text = "取消"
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
        Me.butOk.Location = New System.Drawing.Point(458, 5)
        Me.butOk.Name = "butOk"
        Me.butOk.Size = New System.Drawing.Size(64, 24)
        Me.butOk.TabIndex = 0
        Me.butOk.Text = "确定"
        '
        'Frm_BrowseSect
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(784, 614)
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
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
