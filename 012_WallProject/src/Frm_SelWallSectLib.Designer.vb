Partial Class Frm_SelWallSectLib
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
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents cfg_ShowSectLib As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tv_SelSectLib As System.Windows.Forms.TreeView
    Friend WithEvents pic_ShowSect As System.Windows.Forms.PictureBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Frm_SelWallSectLib))
        Me.cfg_ShowSectLib = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.tv_SelSectLib = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pic_ShowSect = New System.Windows.Forms.PictureBox
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.butCancel = New System.Windows.Forms.Button
        Me.butOk = New System.Windows.Forms.Button
        CType(Me.cfg_ShowSectLib, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cfg_ShowSectLib
        '
        Me.cfg_ShowSectLib.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.cfg_ShowSectLib.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.cfg_ShowSectLib.ColumnInfo = "10,1,0,0,0,0,Columns:"
        Me.cfg_ShowSectLib.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cfg_ShowSectLib.ForeColor = System.Drawing.SystemColors.Info
        Me.cfg_ShowSectLib.Location = New System.Drawing.Point(180, 408)
        Me.cfg_ShowSectLib.Name = "cfg_ShowSectLib"
        Me.cfg_ShowSectLib.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Column
        Me.cfg_ShowSectLib.Size = New System.Drawing.Size(606, 136)
        Me.cfg_ShowSectLib.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:宋体, 9pt;BackColor:AppWorkspace;ForeColor:Info;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "High" & _
            "light{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Focus{BackColor:ActiveCaption;ForeColor:HighlightText;TextAlign:GeneralCe" & _
            "nter;WordWrap:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Sear" & _
            "ch{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Empt" & _
            "yArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:ControlDar" & _
            "kDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;" & _
            "}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:C" & _
            "ontrolDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "")
        Me.cfg_ShowSectLib.TabIndex = 0
        '
        'tv_SelSectLib
        '
        Me.tv_SelSectLib.Dock = System.Windows.Forms.DockStyle.Left
        Me.tv_SelSectLib.ImageList = Me.ImageList1
        Me.tv_SelSectLib.Location = New System.Drawing.Point(0, 0)
        Me.tv_SelSectLib.Name = "tv_SelSectLib"
        Me.tv_SelSectLib.Size = New System.Drawing.Size(176, 576)
        Me.tv_SelSectLib.TabIndex = 3
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'pic_ShowSect
        '
        Me.pic_ShowSect.BackColor = System.Drawing.SystemColors.ControlText
        Me.pic_ShowSect.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pic_ShowSect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pic_ShowSect.Location = New System.Drawing.Point(180, 0)
        Me.pic_ShowSect.Name = "pic_ShowSect"
        Me.pic_ShowSect.Size = New System.Drawing.Size(606, 404)
        Me.pic_ShowSect.TabIndex = 4
        Me.pic_ShowSect.TabStop = False
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(176, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 576)
        Me.Splitter1.TabIndex = 5
        Me.Splitter1.TabStop = False
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter2.Location = New System.Drawing.Point(180, 404)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(606, 4)
        Me.Splitter2.TabIndex = 6
        Me.Splitter2.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.butCancel)
        Me.Panel1.Controls.Add(Me.butOk)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(180, 544)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(606, 32)
        Me.Panel1.TabIndex = 7
        '
        'butCancel
        '
        Me.butCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCancel.Location = New System.Drawing.Point(539, 8)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(64, 24)
        Me.butCancel.TabIndex = 1
        Me.butCancel.Text = "取消"
        '
        'butOk
        '
        Me.butOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butOk.Location = New System.Drawing.Point(472, 8)
        Me.butOk.Name = "butOk"
        Me.butOk.Size = New System.Drawing.Size(64, 24)
        Me.butOk.TabIndex = 0
        Me.butOk.Text = "确定"
        '
        'Frm_SelWallSectLib
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(786, 576)
        Me.Controls.Add(Me.pic_ShowSect)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.cfg_ShowSectLib)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.tv_SelSectLib)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Frm_SelWallSectLib"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "选择墙截面类型"
        CType(Me.cfg_ShowSectLib, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents butOk As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
End Class
