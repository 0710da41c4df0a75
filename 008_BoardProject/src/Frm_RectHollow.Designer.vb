Option Strict Off
Option Explicit On
Partial Class Frm_RectHollow
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtRotate = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDy = New System.Windows.Forms.TextBox()
        Me.txtDx = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtHollowH = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtHollowW = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbkAllHollow = New System.Windows.Forms.CheckBox()
        Me.btAdd = New System.Windows.Forms.Button()
        Me.btDel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ltbHollow = New System.Windows.Forms.ListBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtRotate)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtDy)
        Me.GroupBox1.Controls.Add(Me.txtDx)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtHollowH)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtHollowW)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(72, -3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(128, 139)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'txtRotate
        '
        Me.txtRotate.Location = New System.Drawing.Point(57, 112)
        Me.txtRotate.Name = "txtRotate"
        Me.txtRotate.Size = New System.Drawing.Size(64, 21)
        Me.txtRotate.TabIndex = 9
        Me.txtRotate.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(2, 117)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "转角(度):"
        '
        'txtDy
        '
        Me.txtDy.Location = New System.Drawing.Point(57, 88)
        Me.txtDy.Name = "txtDy"
        Me.txtDy.Size = New System.Drawing.Size(64, 21)
        Me.txtDy.TabIndex = 7
        Me.txtDy.Text = ""
        '
        'txtDx
        '
        Me.txtDx.Location = New System.Drawing.Point(57, 64)
        Me.txtDx.Name = "txtDx"
        Me.txtDx.Size = New System.Drawing.Size(64, 21)
        Me.txtDx.TabIndex = 6
        Me.txtDx.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Y 轴偏心:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "X 轴偏心:"
        '
        'txtHollowH
        '
        Me.txtHollowH.Location = New System.Drawing.Point(57, 35)
        Me.txtHollowH.Name = "txtHollowH"
        Me.txtHollowH.Size = New System.Drawing.Size(64, 21)
        Me.txtHollowH.TabIndex = 3
        Me.txtHollowH.Text = "1000"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(2, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "洞口高度:"
        '
        'txtHollowW
        '
        Me.txtHollowW.Location = New System.Drawing.Point(57, 11)
        Me.txtHollowW.Name = "txtHollowW"
        Me.txtHollowW.Size = New System.Drawing.Size(64, 21)
        Me.txtHollowW.TabIndex = 1
        Me.txtHollowW.Text = "1000"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(2, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "洞口宽度:"
        '
        'cbkAllHollow
        '
        Me.cbkAllHollow.Location = New System.Drawing.Point(8, 72)
        Me.cbkAllHollow.Name = "cbkAllHollow"
        Me.cbkAllHollow.Size = New System.Drawing.Size(96, 24)
        Me.cbkAllHollow.TabIndex = 4
        Me.cbkAllHollow.Text = "全房间洞口"
        Me.cbkAllHollow.Visible = False
        '
        'btAdd
        '
        Me.btAdd.Location = New System.Drawing.Point(3, 121)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(32, 16)
        Me.btAdd.TabIndex = 6
        Me.btAdd.Text = "+"
        '
        'btDel
        '
        Me.btDel.Location = New System.Drawing.Point(36, 121)
        Me.btDel.Name = "btDel"
        Me.btDel.Size = New System.Drawing.Size(34, 16)
        Me.btDel.TabIndex = 5
        Me.btDel.Text = "-"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(84, 141)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(56, 24)
        Me.btnOK.TabIndex = 35
        Me.btnOK.Text = "确定"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(144, 141)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 24)
        Me.btnCancel.TabIndex = 34
        Me.btnCancel.Text = "取消"
        '
        'ltbHollow
        '
        Me.ltbHollow.ItemHeight = 12
        Me.ltbHollow.Location = New System.Drawing.Point(0, 0)
        Me.ltbHollow.Name = "ltbHollow"
        Me.ltbHollow.Size = New System.Drawing.Size(72, 124)
        Me.ltbHollow.TabIndex = 39
        '
        'Frm_RectHollow
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(202, 168)
        Me.Controls.Add(Me.btAdd)
        Me.Controls.Add(Me.btDel)
        Me.Controls.Add(Me.ltbHollow)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cbkAllHollow)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Frm_RectHollow"
        Me.ShowInTaskbar = False
        Me.Text = "矩形洞口定义/选择"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Windows 窗体设计器需要此过程。
    Private components As System.ComponentModel.IContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtRotate As System.Windows.Forms.TextBox
    Friend WithEvents txtDy As System.Windows.Forms.TextBox
    Friend WithEvents txtDx As System.Windows.Forms.TextBox
    Friend WithEvents txtHollowH As System.Windows.Forms.TextBox
    Friend WithEvents cbkAllHollow As System.Windows.Forms.CheckBox
    Friend WithEvents txtHollowW As System.Windows.Forms.TextBox
    Friend WithEvents btAdd As System.Windows.Forms.Button
    Friend WithEvents btDel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ltbHollow As System.Windows.Forms.ListBox
#End Region
End Class
