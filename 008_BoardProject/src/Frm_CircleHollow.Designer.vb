<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_CircleHollow
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ckAllHollow As System.Windows.Forms.CheckBox
    Friend WithEvents txtRotate As System.Windows.Forms.TextBox
    Friend WithEvents txtDx As System.Windows.Forms.TextBox
    Friend WithEvents txtDy As System.Windows.Forms.TextBox
    Friend WithEvents txtHollowR As System.Windows.Forms.TextBox
    Friend WithEvents btAdd As System.Windows.Forms.Button
    Friend WithEvents btDel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ltbHollow As System.Windows.Forms.ListBox
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ckAllHollow = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtRotate = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtDx = New System.Windows.Forms.TextBox
        Me.txtDy = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtHollowR = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btAdd = New System.Windows.Forms.Button
        Me.btDel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ltbHollow = New System.Windows.Forms.ListBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ckAllHollow
        '
        Me.ckAllHollow.Location = New System.Drawing.Point(8, 40)
        Me.ckAllHollow.Name = "ckAllHollow"
        Me.ckAllHollow.Size = New System.Drawing.Size(96, 24)
        Me.ckAllHollow.TabIndex = 7
        Me.ckAllHollow.Text = "全房间洞口"
        Me.ckAllHollow.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtRotate)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtDx)
        Me.GroupBox1.Controls.Add(Me.txtDy)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtHollowR)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(72, -5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(128, 117)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'txtRotate
        '
        Me.txtRotate.Location = New System.Drawing.Point(57, 87)
        Me.txtRotate.Name = "txtRotate"
        Me.txtRotate.Size = New System.Drawing.Size(64, 21)
        Me.txtRotate.TabIndex = 9
        Me.txtRotate.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(4, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "转角(度)"
        '
        'txtDx
        '
        Me.txtDx.Location = New System.Drawing.Point(57, 63)
        Me.txtDx.Name = "txtDx"
        Me.txtDx.Size = New System.Drawing.Size(64, 21)
        Me.txtDx.TabIndex = 7
        Me.txtDx.Text = "1000"
        '
        'txtDy
        '
        Me.txtDy.Location = New System.Drawing.Point(57, 39)
        Me.txtDy.Name = "txtDy"
        Me.txtDy.Size = New System.Drawing.Size(64, 21)
        Me.txtDy.TabIndex = 6
        Me.txtDy.Text = "1000"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Y 轴偏心"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "X 轴偏心"
        '
        'txtHollowR
        '
        Me.txtHollowR.Location = New System.Drawing.Point(57, 11)
        Me.txtHollowR.Name = "txtHollowR"
        Me.txtHollowR.Size = New System.Drawing.Size(64, 21)
        Me.txtHollowR.TabIndex = 1
        Me.txtHollowR.Text = "500"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(2, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "洞口半径"
        '
        'btAdd
        '
        Me.btAdd.Location = New System.Drawing.Point(1, 96)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(34, 16)
        Me.btAdd.TabIndex = 9
        Me.btAdd.Text = "+"
        '
        'btDel
        '
        Me.btDel.Location = New System.Drawing.Point(36, 96)
        Me.btDel.Name = "btDel"
        Me.btDel.Size = New System.Drawing.Size(34, 16)
        Me.btDel.TabIndex = 8
        Me.btDel.Text = "-"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(81, 116)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(56, 24)
        Me.btnOK.TabIndex = 37
        Me.btnOK.Text = "确定"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(144, 116)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 24)
        Me.btnCancel.TabIndex = 36
        Me.btnCancel.Text = "取消"
        '
        'ltbHollow
        '
        Me.ltbHollow.ItemHeight = 12
        Me.ltbHollow.Location = New System.Drawing.Point(0, 0)
        Me.ltbHollow.Name = "ltbHollow"
        Me.ltbHollow.Size = New System.Drawing.Size(72, 100)
        Me.ltbHollow.TabIndex = 38
        '
        'Frm_CircleHollow
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(202, 144)
        Me.Controls.Add(Me.btAdd)
        Me.Controls.Add(Me.btDel)
        Me.Controls.Add(Me.ltbHollow)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ckAllHollow)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Frm_CircleHollow"
        Me.ShowInTaskbar = False
        Me.Text = "圆形洞口定义/选择"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
