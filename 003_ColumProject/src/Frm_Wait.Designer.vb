Partial Class Frm_Wait

#Region " Windows 窗体设计器生成的代码 "

    '窗体重写 Dispose，以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '为 Windows 窗体设计器的必需项
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程为 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    Friend WithEvents PrBarWait As System.Windows.Forms.ProgressBar
    Friend WithEvents LabWait As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.PrBarWait = New System.Windows.Forms.ProgressBar
        Me.LabWait = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'PrBarWait
        '
        Me.PrBarWait.Location = New System.Drawing.Point(4, 46)
        Me.PrBarWait.Name = "PrBarWait"
        Me.PrBarWait.Size = New System.Drawing.Size(293, 14)
        Me.PrBarWait.TabIndex = 5
        '
        'LabWait
        '
        Me.LabWait.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabWait.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabWait.Location = New System.Drawing.Point(6, 10)
        Me.LabWait.Name = "LabWait"
        Me.LabWait.Size = New System.Drawing.Size(290, 24)
        Me.LabWait.TabIndex = 4
        '
        'Frm_Wait
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(302, 66)
        Me.Controls.Add(Me.PrBarWait)
        Me.Controls.Add(Me.LabWait)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Frm_Wait"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Frm_Wait"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
