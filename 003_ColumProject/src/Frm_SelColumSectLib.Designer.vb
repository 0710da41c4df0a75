Partial Class Frm_SelColumSectLib
    Inherits System.Windows.Forms.Form

    '窗体重写 dispose 以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents butOk As System.Windows.Forms.Button
    Friend WithEvents pic_ShowSect As System.Windows.Forms.PictureBox
    Friend WithEvents tv_SelSectLib As System.Windows.Forms.TreeView
    Friend WithEvents cfg_ShowSectLib As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Frm_SelColumSectLib))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.butCancel = New System.Windows.Forms.Button
        Me.butOk = New System.Windows.Forms.Button
        Me.pic_ShowSect = New System.Windows.Forms.PictureBox
        Me.tv_SelSectLib = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cfg_ShowSectLib = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.Panel1.SuspendLayout()
        CType(Me.cfg_ShowSectLib, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.butCancel)
        Me.Panel1.Controls.Add(Me.butOk)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(180, 374)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(470, 32)
        Me.Panel1.TabIndex = 8
        '
        'butCancel
        '
        Me.butCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCancel.Location = New System.Drawing.Point(400, 5)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(64, 24)
        Me.butCancel.TabIndex = 1
        Me.butCancel.Text = "取消"
        '
        'butOk
        '
        Me.butOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butOk.Location = New System.Drawing.Point(328, 5)
        Me.butOk.Name = "butOk"
        Me.butOk.Size = New System.Drawing.Size(64, 24)
        Me.butOk.TabIndex = 0
        Me.butOk.Text = "确定"
        '
        'pic_ShowSect
        '
        Me.pic_ShowSect.BackColor = System.Drawing.SystemColors.ControlText
        Me.pic_ShowSect.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pic_ShowSect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pic_ShowSect.Location = New System.Drawing.Point(180, 0)
        Me.pic_ShowSect.Name = "pic_ShowSect"
        Me.pic_ShowSect.Size = New System.Drawing.Size(470, 250)
        Me.pic_ShowSect.TabIndex = 10
        Me.pic_ShowSect.TabStop = False
        '
        'tv_SelSectLib
        '
        Me.tv_SelSectLib.Dock = System.Windows.Forms.DockStyle.Left
        Me.tv_SelSectLib.ImageList = Me.ImageList1
        Me.tv_SelSectLib.Location = New System.Drawing.Point(0, 0)
        Me.tv_SelSectLib.Name = "tv_SelSectLib"
        Me.tv_SelSectLib.Size = New System.Drawing.Size(176, 406)
        Me.tv_SelSectLib.TabIndex = 9
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'cfg_ShowSectLib
        '
        Me.cfg_ShowSectLib.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.cfg_ShowSectLib.ColumnInfo = "10,1,0,0,0,0,Columns:"
        Me.cfg_ShowSectLib.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cfg_ShowSectLib.ForeColor = System.Drawing.SystemColors.Info
        Me.cfg_ShowSectLib.Location = New System.Drawing.Point(180, 254)
        Me.cfg_ShowSectLib.Name = "cfg_ShowSectLib"
        Me.cfg_ShowSectLib.Size = New System.Drawing.Size(470, 120)
        Me.cfg_ShowSectLib.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:宋体, 9pt;BackColor:ControlDarkDark;ForeColor:Info;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColo" & _
        "r:ControlText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Searc" & _
        "h{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWorkspace;Bor" & _
        "der:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:" & _
        "ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subto" & _
        "tal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subt" & _
        "otal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "")
        Me.cfg_ShowSectLib.TabIndex = 2
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(176, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 406)
        Me.Splitter1.TabIndex = 11
        Me.Splitter1.TabStop = False
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter2.Location = New System.Drawing.Point(180, 250)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(470, 4)
        Me.Splitter2.TabIndex = 12
        Me.Splitter2.TabStop = False
        '
        'Frm_SelColumSectLib
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(650, 406)
        Me.Controls.Add(Me.pic_ShowSect)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.cfg_ShowSectLib)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.tv_SelSectLib)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Frm_SelColumSectLib"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "选择柱截面类型"
        Me.Panel1.ResumeLayout(False)
        CType(Me.cfg_ShowSectLib, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
