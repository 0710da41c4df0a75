Partial Class Frm_SetGirdLine
    Inherits System.Windows.Forms.Form

    '窗体重写 Dispose，以清理组件列表。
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
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboxShowGirdLine As System.Windows.Forms.CheckBox
    Friend WithEvents butOk As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents picLineColor As System.Windows.Forms.PictureBox
    Friend WithEvents cmboxLineW As System.Windows.Forms.ComboBox
    Friend WithEvents cboxAutoFous As System.Windows.Forms.CheckBox
    Friend WithEvents cmboxLineGirdH As System.Windows.Forms.ComboBox
    Friend WithEvents cmboxLineGirdW As System.Windows.Forms.ComboBox
    Friend WithEvents cmboxLineStyle As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.picLineColor = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboxShowGirdLine = New System.Windows.Forms.CheckBox
        Me.cmboxLineW = New System.Windows.Forms.ComboBox
        Me.cboxAutoFous = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmboxLineGirdH = New System.Windows.Forms.ComboBox
        Me.cmboxLineGirdW = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.butOk = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.cmboxLineStyle = New System.Windows.Forms.ComboBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "线条宽度"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(160, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "线条风格"
        '
        'picLineColor
        '
        Me.picLineColor.BackColor = System.Drawing.Color.FromArgb(CType(64, Byte), CType(0, Byte), CType(0, Byte))
        Me.picLineColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picLineColor.Location = New System.Drawing.Point(64, 19)
        Me.picLineColor.Name = "picLineColor"
        Me.picLineColor.Size = New System.Drawing.Size(88, 16)
        Me.picLineColor.TabIndex = 7
        Me.picLineColor.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "线条颜色"
        '
        'cboxShowGirdLine
        '
        Me.cboxShowGirdLine.Location = New System.Drawing.Point(16, 104)
        Me.cboxShowGirdLine.Name = "cboxShowGirdLine"
        Me.cboxShowGirdLine.TabIndex = 5
        Me.cboxShowGirdLine.Text = "显示网格线条"
        '
        'cmboxLineW
        '
        Me.cmboxLineW.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
        Me.cmboxLineW.Location = New System.Drawing.Point(64, 64)
        Me.cmboxLineW.Name = "cmboxLineW"
        Me.cmboxLineW.Size = New System.Drawing.Size(88, 20)
        Me.cmboxLineW.TabIndex = 11
        Me.cmboxLineW.Text = "1"
        '
        'cboxAutoFous
        '
        Me.cboxAutoFous.Location = New System.Drawing.Point(16, 120)
        Me.cboxAutoFous.Name = "cboxAutoFous"
        Me.cboxAutoFous.TabIndex = 12
        Me.cboxAutoFous.Text = "自动捕捉焦点"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "网格宽度"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(160, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "网格高度"
        '
        'cmboxLineGirdH
        '
        Me.cmboxLineGirdH.Items.AddRange(New Object() {"10", "15", "20", "25", "30", "35", "40", "45", "50", "100", "150", "200", "300", "400"})
        Me.cmboxLineGirdH.Location = New System.Drawing.Point(216, 42)
        Me.cmboxLineGirdH.Name = "cmboxLineGirdH"
        Me.cmboxLineGirdH.Size = New System.Drawing.Size(88, 20)
        Me.cmboxLineGirdH.TabIndex = 15
        Me.cmboxLineGirdH.Text = "15"
        '
        'cmboxLineGirdW
        '
        Me.cmboxLineGirdW.Items.AddRange(New Object() {"10", "15", "20", "25", "30", "35", "40", "45", "50", "100", "150", "200", "300", "400"})
        Me.cmboxLineGirdW.Location = New System.Drawing.Point(64, 40)
        Me.cmboxLineGirdW.Name = "cmboxLineGirdW"
        Me.cmboxLineGirdW.Size = New System.Drawing.Size(88, 20)
        Me.cmboxLineGirdW.TabIndex = 16
        Me.cmboxLineGirdW.Text = "15"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmboxLineStyle)
        Me.GroupBox1.Controls.Add(Me.picLineColor)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmboxLineGirdW)
        Me.GroupBox1.Controls.Add(Me.cmboxLineW)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cmboxLineGirdH)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(312, 96)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "网格属性"
        '
        'butOk
        '
        Me.butOk.Location = New System.Drawing.Point(168, 112)
        Me.butOk.Name = "butOk"
        Me.butOk.Size = New System.Drawing.Size(72, 24)
        Me.butOk.TabIndex = 18
        Me.butOk.Text = "确定"
        '
        'butCancel
        '
        Me.butCancel.Location = New System.Drawing.Point(248, 112)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(72, 24)
        Me.butCancel.TabIndex = 19
        Me.butCancel.Text = "取消"
        '
        'cmboxLineStyle
        '
        Me.cmboxLineStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmboxLineStyle.Items.AddRange(New Object() {"实线段", "划线段", "点线段", "点划线段", "点点划线段"})
        Me.cmboxLineStyle.Location = New System.Drawing.Point(216, 18)
        Me.cmboxLineStyle.Name = "cmboxLineStyle"
        Me.cmboxLineStyle.Size = New System.Drawing.Size(88, 20)
        Me.cmboxLineStyle.TabIndex = 17
        '
        'Frm_SetGirdLine
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(328, 142)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOk)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cboxAutoFous)
        Me.Controls.Add(Me.cboxShowGirdLine)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Frm_SetGirdLine"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "网格线设置"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
