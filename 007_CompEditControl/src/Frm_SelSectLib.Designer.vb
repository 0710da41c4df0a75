Partial Class Frm_SelSectLib
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器需要它。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tv_SelSectLib As System.Windows.Forms.TreeView
    Friend WithEvents pic_ShowSect As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cfg_ShowSectLib As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents butOk As System.Windows.Forms.Button
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Frm_SelSectLib))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.butCancel = New System.Windows.Forms.Button
        Me.butOk = New System.Windows.Forms.Button
        Me.pic_ShowSect = New System.Windows.Forms.PictureBox
        Me.tv_SelSectLib = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.cfg_ShowSectLib = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel1.SuspendLayout()
        CType(Me.cfg_ShowSectLib, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.butCancel)
        Me.Panel1.Controls.Add(Me.butOk)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(164, 382)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(414, 32)
        Me.Panel1.TabIndex = 8
        '
        'butCancel
        '
        Me.butCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCancel.Location = New System.Drawing.Point(344, 5)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(64, 24)
        Me.butCancel.TabIndex = 1
        Me.butCancel.Text = "取消"
        '
        'butOk
        '
        Me.butOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butOk.Location = New System.Drawing.Point(272, 5)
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
        Me.pic_ShowSect.Location = New System.Drawing.Point(164, 0)
        Me.pic_ShowSect.Name = "pic_ShowSect"
        Me.pic_ShowSect.Size = New System.Drawing.Size(414, 262)
        Me.pic_ShowSect.TabIndex = 10
        Me.pic_ShowSect.TabStop = False
        '
        'tv_SelSectLib
        '
        Me.tv_SelSectLib.Dock = System.Windows.Forms.DockStyle.Left
        Me.tv_SelSectLib.ImageList = Me.ImageList1
        Me.tv_SelSectLib.Location = New System.Drawing.Point(0, 0)
        Me.tv_SelSectLib.Name = "tv_SelSectLib"
        Me.tv_SelSectLib.Size = New System.Drawing.Size(160, 414)
        Me.tv_SelSectLib.TabIndex = 9
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.Images.AddRange(New System.Drawing.Image() {New System.Drawing.Bitmap(16, 16), New System.Drawing.Bitmap(16, 16)})
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(160, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 414)
        Me.Splitter1.TabIndex = 11
        Me.Splitter1.TabStop = False
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter2.Location = New System.Drawing.Point(164, 258)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(414, 4)
        Me.Splitter2.TabIndex = 12
        Me.Splitter2.TabStop = False
        '
        'cfg_ShowSectLib
        '
        Me.cfg_ShowSectLib.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.cfg_ShowSectLib.ColumnInfo = "10,1,0,0,0,0,Columns:"
        Me.cfg_ShowSectLib.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cfg_ShowSectLib.ForeColor = System.Drawing.SystemColors.Menu
        Me.cfg_ShowSectLib.Location = New System.Drawing.Point(164, 262)
        Me.cfg_ShowSectLib.Name = "cfg_ShowSectLib"
        Me.cfg_ShowSectLib.Size = New System.Drawing.Size(414, 120)
        Me.cfg_ShowSectLib.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:宋体, 9pt;BackColor:ControlDarkDark;ForeColor:Menu;}" & Chr(9) & "Fixed{BackColor:Con" & _
        "trol;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & Chr(9) & "Highlight{BackColor:High" & _
        "light;ForeColor:HighlightText;}" & Chr(9) & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & _
        "" & Chr(9) & "Frozen{BackColor:Beige;}" & Chr(9) & "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDar" & _
        "kDark,Both;}" & Chr(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Chr(9) & "Subtotal0{BackColor:Contr" & _
        "olDarkDark;ForeColor:White;}" & Chr(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Chr(9) & "Subt" & _
        "otal2{BackColor:ControlDarkDark;ForeColor:White;}" & Chr(9) & "Subtotal3{BackColor:ControlDarkDark;Fo" & _
        "reColor:White;}" & Chr(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Chr(9) & "Subto" & _
        "tal5{BackColor:ControlDarkDark;ForeColor:White;}" & Chr(9) & "")
        Me.cfg_ShowSectLib.TabIndex = 13
        '
        'Frm_SelSectLib
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(578, 414)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.pic_ShowSect)
        Me.Controls.Add(Me.cfg_ShowSectLib)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.tv_SelSectLib)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Frm_SelSectLib"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "选择梁截面类型"
        Me.Panel1.ResumeLayout(False)
        CType(Me.cfg_ShowSectLib, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
