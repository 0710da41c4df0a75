Partial Class FrmInitData
    Inherits System.Windows.Forms.Form

    Friend WithEvents LBoxInitData As System.Windows.Forms.ListBox
    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents ButDel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.LBoxInitData = New System.Windows.Forms.ListBox
        Me.ButOK = New System.Windows.Forms.Button
        Me.ButCancel = New System.Windows.Forms.Button
        Me.ButDel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LBoxInitData
        '
        Me.LBoxInitData.Location = New System.Drawing.Point(8, 8)
        Me.LBoxInitData.Name = "LBoxInitData"
        Me.LBoxInitData.Size = New System.Drawing.Size(272, 196)
        Me.LBoxInitData.TabIndex = 0
        '
        'ButOK
        '
        Me.ButOK.Location = New System.Drawing.Point(288, 8)
        Me.ButOK.Name = "ButOK"
        Me.ButOK.Size = New System.Drawing.Size(72, 24)
        Me.ButOK.TabIndex = 1
        Me.ButOK.Text = "确定"
        '
        'ButCancel
        '
        Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButCancel.Location = New System.Drawing.Point(288, 40)
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.Size = New System.Drawing.Size(72, 24)
        Me.ButCancel.TabIndex = 2
        Me.ButCancel.Text = "取消"
        '
        'ButDel
        '
        Me.ButDel.Location = New System.Drawing.Point(288, 80)
        Me.ButDel.Name = "ButDel"
        Me.ButDel.Size = New System.Drawing.Size(72, 24)
        Me.ButDel.TabIndex = 3
        Me.ButDel.Text = "删除"
        '
        'FrmInitData
        '
        Me.AcceptButton = Me.ButOK
        Me.CancelButton = Me.ButCancel
        Me.ClientSize = New System.Drawing.Size(368, 212)
        Me.Controls.Add(Me.LBoxInitData)
        Me.Controls.Add(Me.ButOK)
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.ButDel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmInitData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "数据组"
        Me.ResumeLayout(False)

    End Sub

End Class
