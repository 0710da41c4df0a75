Partial Class Frm_Wait
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    '窗体重写 Dispose，以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents labWait As System.Windows.Forms.Label
    '注意: 以下过程是 Windows Form 设计器所必需的
    '可以使用 Windows Form 设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.labWait = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'labWait
        '
        Me.labWait.Location = New System.Drawing.Point(0, 10)
        Me.labWait.Name = "labWait"
        Me.labWait.Size = New System.Drawing.Size(332, 16)
        Me.labWait.TabIndex = 0
        '
        'Frm_Wait
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(336, 32)
        Me.Controls.Add(Me.labWait)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Frm_Wait"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Frm_Wait"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
