Option Strict Off
Option Explicit On
Partial Class Frm_BoardDeep
    Inherits System.Windows.Forms.Form

#Region "Windows 窗体设计器生成的代码 "
	'窗体重写 Dispose，以清理组件列表。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	'Windows 窗体设计器所必需的
	Private components As System.ComponentModel.IContainer
	Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbDeep As System.Windows.Forms.ComboBox
	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Label1 = New System.Windows.Forms.Label
		Me.cmbDeep = New System.Windows.Forms.ComboBox
		Me.SuspendLayout()
		'
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "请输入板厚度"
        '
        'cmbDeep
        '
        Me.cmbDeep.Items.AddRange(New Object() {"100", "150", "200", "250", "300", "400", "500"})
        Me.cmbDeep.Location = New System.Drawing.Point(88, 5)
        Me.cmbDeep.Name = "cmbDeep"
        Me.cmbDeep.Size = New System.Drawing.Size(80, 20)
        Me.cmbDeep.TabIndex = 1
        Me.cmbDeep.Text = "200"
        '
        'Frm_BoardDeep
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(170, 32)
        Me.Controls.Add(Me.cmbDeep)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Frm_BoardDeep"
        Me.Text = "板厚度"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
