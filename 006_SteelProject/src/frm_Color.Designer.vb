Option Strict Off
Option Explicit On
Partial Class frm_Color
#Region "Windows 窗体设计器生成的代码 "
    '窗体重写 dispose 以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents clrBoxSteelLine As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents clrBoxAssistLine As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents clrBoxEditText As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents clrBoxCodeText As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents clrBoxBack As System.Windows.Forms.PictureBox
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.clrBoxBack = New System.Windows.Forms.PictureBox()
        Me.clrBoxCodeText = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.clrBoxEditText = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.clrBoxAssistLine = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.clrBoxSteelLine = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button1.Location = New System.Drawing.Point(280, 136)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(56, 24)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "确定"
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.No
        Me.Button2.Location = New System.Drawing.Point(344, 136)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(56, 24)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "取消"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(216, 136)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(56, 24)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "默认值"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.clrBoxBack)
        Me.GroupBox1.Controls.Add(Me.clrBoxCodeText)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.clrBoxEditText)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.clrBoxAssistLine)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.clrBoxSteelLine)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(392, 120)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "钢筋框颜色设置"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(32, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 16)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "钢筋图片背景色"
        '
        'clrBoxBack
        '
        Me.clrBoxBack.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.clrBoxBack.Location = New System.Drawing.Point(128, 88)
        Me.clrBoxBack.Name = "clrBoxBack"
        Me.clrBoxBack.Size = New System.Drawing.Size(24, 16)
        Me.clrBoxBack.TabIndex = 8
        Me.clrBoxBack.TabStop = False
        '
        'clrBoxCodeText
        '
        Me.clrBoxCodeText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.clrBoxCodeText.Location = New System.Drawing.Point(328, 56)
        Me.clrBoxCodeText.Name = "clrBoxCodeText"
        Me.clrBoxCodeText.Size = New System.Drawing.Size(24, 16)
        Me.clrBoxCodeText.TabIndex = 7
        Me.clrBoxCodeText.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(240, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "钢筋编号颜色"
        '
        'clrBoxEditText
        '
        Me.clrBoxEditText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.clrBoxEditText.Location = New System.Drawing.Point(128, 56)
        Me.clrBoxEditText.Name = "clrBoxEditText"
        Me.clrBoxEditText.Size = New System.Drawing.Size(24, 16)
        Me.clrBoxEditText.TabIndex = 5
        Me.clrBoxEditText.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "钢筋可编辑文本颜色"
        '
        'clrBoxAssistLine
        '
        Me.clrBoxAssistLine.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.clrBoxAssistLine.Location = New System.Drawing.Point(328, 24)
        Me.clrBoxAssistLine.Name = "clrBoxAssistLine"
        Me.clrBoxAssistLine.Size = New System.Drawing.Size(24, 16)
        Me.clrBoxAssistLine.TabIndex = 3
        Me.clrBoxAssistLine.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(232, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "钢筋辅助线颜色"
        '
        'clrBoxSteelLine
        '
        Me.clrBoxSteelLine.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.clrBoxSteelLine.Location = New System.Drawing.Point(128, 24)
        Me.clrBoxSteelLine.Name = "clrBoxSteelLine"
        Me.clrBoxSteelLine.Size = New System.Drawing.Size(24, 16)
        Me.clrBoxSteelLine.TabIndex = 1
        Me.clrBoxSteelLine.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(40, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "钢筋线条颜色"
        '
        'frm_Color
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(408, 165)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Color"
        Me.Text = "frm_Color"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
