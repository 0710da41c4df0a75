Partial Public Class Frm_MaDengJin
    Inherits System.Windows.Forms.Form

	'窗体重写 Dispose 以清理组件列表。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents cmbGJ As System.Windows.Forms.ComboBox
	Friend WithEvents rbtFW1 As System.Windows.Forms.RadioButton
	Friend WithEvents rbtFW0 As System.Windows.Forms.RadioButton
	Friend WithEvents txtChenJiaLen As System.Windows.Forms.ComboBox
	Friend WithEvents txtKuaLiLen As System.Windows.Forms.ComboBox
	Friend WithEvents grpFW As System.Windows.Forms.GroupBox
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtChenJiaLen = New System.Windows.Forms.ComboBox
        Me.txtKuaLiLen = New System.Windows.Forms.ComboBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmbGJ = New System.Windows.Forms.ComboBox
        Me.grpFW = New System.Windows.Forms.GroupBox
        Me.rbtFW1 = New System.Windows.Forms.RadioButton
        Me.rbtFW0 = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox3.SuspendLayout()
        Me.grpFW.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(113, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 17)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "筋撑脚长度(mm)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(113, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 17)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "筋跨立长度(mm)"
        '
        'txtChenJiaLen
        '
        Me.txtChenJiaLen.Items.AddRange(New Object() {"50", "100", "150", "180", "200", ""})
        Me.txtChenJiaLen.Location = New System.Drawing.Point(208, 70)
        Me.txtChenJiaLen.Name = "txtChenJiaLen"
        Me.txtChenJiaLen.Size = New System.Drawing.Size(72, 20)
        Me.txtChenJiaLen.TabIndex = 31
        Me.txtChenJiaLen.Text = "100"
        '
        'txtKuaLiLen
        '
        Me.txtKuaLiLen.Items.AddRange(New Object() {"200", "250", "280", "300", "350", "500"})
        Me.txtKuaLiLen.Location = New System.Drawing.Point(208, 46)
        Me.txtKuaLiLen.Name = "txtKuaLiLen"
        Me.txtKuaLiLen.Size = New System.Drawing.Size(72, 20)
        Me.txtKuaLiLen.TabIndex = 30
        Me.txtKuaLiLen.Text = "250"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbGJ)
        Me.GroupBox3.Location = New System.Drawing.Point(112, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(168, 40)
        Me.GroupBox3.TabIndex = 27
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "钢筋信息"
        '
        'cmbGJ
        '
        Me.cmbGJ.Items.AddRange(New Object() {"A6.5-1000", "A8-1000", "A10-1000"})
        Me.cmbGJ.Location = New System.Drawing.Point(8, 15)
        Me.cmbGJ.Name = "cmbGJ"
        Me.cmbGJ.Size = New System.Drawing.Size(152, 20)
        Me.cmbGJ.TabIndex = 3
        Me.cmbGJ.Text = "A10-1000"
        '
        'grpFW
        '
        Me.grpFW.Controls.Add(Me.rbtFW1)
        Me.grpFW.Controls.Add(Me.rbtFW0)
        Me.grpFW.Location = New System.Drawing.Point(6, 5)
        Me.grpFW.Name = "grpFW"
        Me.grpFW.Size = New System.Drawing.Size(105, 85)
        Me.grpFW.TabIndex = 26
        Me.grpFW.TabStop = False
        Me.grpFW.Text = "布置范围"
        '
        'rbtFW1
        '
        Me.rbtFW1.Location = New System.Drawing.Point(16, 48)
        Me.rbtFW1.Name = "rbtFW1"
        Me.rbtFW1.Size = New System.Drawing.Size(72, 24)
        Me.rbtFW1.TabIndex = 10
        Me.rbtFW1.Text = "多板布置"
        '
        'rbtFW0
        '
        Me.rbtFW0.Checked = True
        Me.rbtFW0.Location = New System.Drawing.Point(16, 16)
        Me.rbtFW0.Name = "rbtFW0"
        Me.rbtFW0.Size = New System.Drawing.Size(72, 24)
        Me.rbtFW0.TabIndex = 9
        Me.rbtFW0.TabStop = True
        Me.rbtFW0.Text = "单板布置"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(158, 93)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(56, 24)
        Me.btnOK.TabIndex = 33
        Me.btnOK.Text = "确定"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(222, 93)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 24)
        Me.btnCancel.TabIndex = 32
        Me.btnCancel.Text = "取消"
        '
        'Frm_MaDengJin
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(282, 120)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtChenJiaLen)
        Me.Controls.Add(Me.txtKuaLiLen)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.grpFW)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Frm_MaDengJin"
        Me.Text = "马凳筋"
        Me.TopMost = True
        Me.GroupBox3.ResumeLayout(False)
        Me.grpFW.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

Partial Public Class Frm_OpGBZX
    Inherits System.Windows.Forms.Form

	'窗体重写 Dispose 以清理组件列表。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	Friend WithEvents rbGB As System.Windows.Forms.RadioButton
	Friend WithEvents rbZX As System.Windows.Forms.RadioButton
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.rbGB = New System.Windows.Forms.RadioButton
        Me.rbZX = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'rbGB
        '
        Me.rbGB.Checked = True
        Me.rbGB.Location = New System.Drawing.Point(11, 10)
        Me.rbGB.Name = "rbGB"
        Me.rbGB.Size = New System.Drawing.Size(72, 24)
        Me.rbGB.TabIndex = 9
        Me.rbGB.TabStop = True
        Me.rbGB.Text = "光标操作"
        '
        'rbZX
        '
        Me.rbZX.Location = New System.Drawing.Point(11, 35)
        Me.rbZX.Name = "rbZX"
        Me.rbZX.Size = New System.Drawing.Size(72, 24)
        Me.rbZX.TabIndex = 8
        Me.rbZX.Text = "轴线操作"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbZX)
        Me.GroupBox1.Controls.Add(Me.rbGB)
        Me.GroupBox1.Location = New System.Drawing.Point(4, -3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(100, 64)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        '
        'Frm_OpGBZX
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(106, 64)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_OpGBZX"
        Me.ShowInTaskbar = False
        Me.Text = "操作选项"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
