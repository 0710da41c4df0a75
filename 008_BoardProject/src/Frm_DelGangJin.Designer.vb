Partial Public Class Frm_DelGangJin

#Region " Windows 窗体设计器生成的代码 "

    '窗体重写 dispose 以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '必需
    Private components As System.ComponentModel.IContainer

    '注意:以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它
    '不要使用代码编辑器修改它
    Friend WithEvents ckDelZhiZhuoJin As System.Windows.Forms.CheckBox
    Friend WithEvents ckDelBuBanJin As System.Windows.Forms.CheckBox
    Friend WithEvents ckDelMaDengJin As System.Windows.Forms.CheckBox
    Friend WithEvents ckDelFenBuJin As System.Windows.Forms.CheckBox
    Friend WithEvents ckDelAll As System.Windows.Forms.CheckBox
    Friend WithEvents gp As System.Windows.Forms.GroupBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ckDelZhiZhuoJin = New System.Windows.Forms.CheckBox
        Me.ckDelBuBanJin = New System.Windows.Forms.CheckBox
        Me.ckDelMaDengJin = New System.Windows.Forms.CheckBox
        Me.ckDelFenBuJin = New System.Windows.Forms.CheckBox
        Me.ckDelAll = New System.Windows.Forms.CheckBox
        Me.gp = New System.Windows.Forms.GroupBox
        Me.gp.SuspendLayout()
        Me.SuspendLayout()
        '
        'ckDelZhiZhuoJin
        '
        Me.ckDelZhiZhuoJin.Checked = True
        Me.ckDelZhiZhuoJin.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckDelZhiZhuoJin.Location = New System.Drawing.Point(8, 40)
        Me.ckDelZhiZhuoJin.Name = "ckDelZhiZhuoJin"
        Me.ckDelZhiZhuoJin.Size = New System.Drawing.Size(64, 24)
        Me.ckDelZhiZhuoJin.TabIndex = 0
        Me.ckDelZhiZhuoJin.Text = "支座筋"
        '
        'ckDelBuBanJin
        '
        Me.ckDelBuBanJin.Checked = True
        Me.ckDelBuBanJin.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckDelBuBanJin.Location = New System.Drawing.Point(8, 16)
        Me.ckDelBuBanJin.Name = "ckDelBuBanJin"
        Me.ckDelBuBanJin.Size = New System.Drawing.Size(64, 24)
        Me.ckDelBuBanJin.TabIndex = 1
        Me.ckDelBuBanJin.Text = "布板筋"
        '
        'ckDelMaDengJin
        '
        Me.ckDelMaDengJin.Checked = True
        Me.ckDelMaDengJin.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckDelMaDengJin.Location = New System.Drawing.Point(8, 88)
        Me.ckDelMaDengJin.Name = "ckDelMaDengJin"
        Me.ckDelMaDengJin.Size = New System.Drawing.Size(64, 24)
        Me.ckDelMaDengJin.TabIndex = 2
        Me.ckDelMaDengJin.Text = "马凳筋"
        '
        'ckDelFenBuJin
        '
        Me.ckDelFenBuJin.Checked = True
        Me.ckDelFenBuJin.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckDelFenBuJin.Enabled = False
        Me.ckDelFenBuJin.Location = New System.Drawing.Point(8, 64)
        Me.ckDelFenBuJin.Name = "ckDelFenBuJin"
        Me.ckDelFenBuJin.Size = New System.Drawing.Size(64, 24)
        Me.ckDelFenBuJin.TabIndex = 3
        Me.ckDelFenBuJin.Text = "分布筋"
        '
        'ckDelAll
        '
        Me.ckDelAll.Location = New System.Drawing.Point(8, 128)
        Me.ckDelAll.Name = "ckDelAll"
        Me.ckDelAll.Size = New System.Drawing.Size(80, 24)
        Me.ckDelAll.TabIndex = 4
        Me.ckDelAll.Text = "全部钢筋"
        '
        'gp
        '
        Me.gp.Controls.Add(Me.ckDelBuBanJin)
        Me.gp.Controls.Add(Me.ckDelFenBuJin)
        Me.gp.Controls.Add(Me.ckDelZhiZhuoJin)
        Me.gp.Controls.Add(Me.ckDelMaDengJin)
        Me.gp.Location = New System.Drawing.Point(3, 3)
        Me.gp.Name = "gp"
        Me.gp.Size = New System.Drawing.Size(80, 120)
        Me.gp.TabIndex = 5
        Me.gp.TabStop = False
        Me.gp.Text = "删除钢筋"
        '
        'Frm_DelGangJin
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(90, 152)
        Me.Controls.Add(Me.gp)
        Me.Controls.Add(Me.ckDelAll)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Frm_DelGangJin"
        Me.ShowInTaskbar = False
        Me.Text = "删除钢筋"
        Me.TopMost = True
        Me.gp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
