Namespace ClassGraphics
Partial Class EditRadius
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

    'Windows 窗体设计器需要该项。
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudRadius As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnNot As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudRadius = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnNot = New System.Windows.Forms.Button()
        CType(Me.nudRadius, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "请输入半径的值："
        '
        'nudRadius
        '
        Me.nudRadius.Location = New System.Drawing.Point(128, 24)
        Me.nudRadius.Name = "nudRadius"
        Me.nudRadius.Size = New System.Drawing.Size(88, 21)
        Me.nudRadius.TabIndex = 2
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(64, 72)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "确定"
        '
        'btnNot
        '
        Me.btnNot.Location = New System.Drawing.Point(144, 72)
        Me.btnNot.Name = "btnNot"
        Me.btnNot.Size = New System.Drawing.Size(72, 24)
        Me.btnNot.TabIndex = 4
        Me.btnNot.Text = "取消"
        '
        'EditRadius
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(242, 114)
        Me.Controls.Add(Me.btnNot)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.nudRadius)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "EditRadius"
        Me.Text = "修改半径"
        CType(Me.nudRadius, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
