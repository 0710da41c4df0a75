Partial Public Class Frm_DelComp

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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意:以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它
    '不要使用代码编辑器修改它
    Friend WithEvents ckZZ As System.Windows.Forms.CheckBox
    Friend WithEvents ckHollow As System.Windows.Forms.CheckBox
    Friend WithEvents grpBox As System.Windows.Forms.GroupBox
    Friend WithEvents ckBoard As System.Windows.Forms.CheckBox
    Friend WithEvents ckAll As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ckZZ = New System.Windows.Forms.CheckBox
        Me.ckHollow = New System.Windows.Forms.CheckBox
        Me.ckBoard = New System.Windows.Forms.CheckBox
        Me.ckAll = New System.Windows.Forms.CheckBox
        Me.grpBox = New System.Windows.Forms.GroupBox
        Me.grpBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'ckZZ
        '
        Me.ckZZ.Checked = True
        Me.ckZZ.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckZZ.Location = New System.Drawing.Point(8, 13)
        Me.ckZZ.Name = "ckZZ"
        Me.ckZZ.Size = New System.Drawing.Size(80, 24)
        Me.ckZZ.TabIndex = 0
        Me.ckZZ.Text = "删除支座"
        '
        'ckHollow
        '
        Me.ckHollow.Checked = True
        Me.ckHollow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckHollow.Location = New System.Drawing.Point(8, 61)
        Me.ckHollow.Name = "ckHollow"
        Me.ckHollow.Size = New System.Drawing.Size(80, 24)
        Me.ckHollow.TabIndex = 1
        Me.ckHollow.Text = "删除洞口"
        '
        'ckBoard
        '
        Me.ckBoard.Checked = True
        Me.ckBoard.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckBoard.Location = New System.Drawing.Point(8, 37)
        Me.ckBoard.Name = "ckBoard"
        Me.ckBoard.Size = New System.Drawing.Size(72, 24)
        Me.ckBoard.TabIndex = 2
        Me.ckBoard.Text = "删除板"
        '
        'ckAll
        '
        Me.ckAll.Location = New System.Drawing.Point(14, 94)
        Me.ckAll.Name = "ckAll"
        Me.ckAll.Size = New System.Drawing.Size(80, 24)
        Me.ckAll.TabIndex = 3
        Me.ckAll.Text = "全部删除"
        '
        'grpBox
        '
        Me.grpBox.Controls.Add(Me.ckZZ)
        Me.grpBox.Controls.Add(Me.ckBoard)
        Me.grpBox.Controls.Add(Me.ckHollow)
        Me.grpBox.Location = New System.Drawing.Point(6, 5)
        Me.grpBox.Name = "grpBox"
        Me.grpBox.Size = New System.Drawing.Size(94, 88)
        Me.grpBox.TabIndex = 4
        Me.grpBox.TabStop = False
        Me.grpBox.Text = "删除构件"
        '
        'Frm_DelComp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(106, 120)
        Me.Controls.Add(Me.grpBox)
        Me.Controls.Add(Me.ckAll)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Frm_DelComp"
        Me.Text = "删除"
        Me.TopMost = True
        Me.grpBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
