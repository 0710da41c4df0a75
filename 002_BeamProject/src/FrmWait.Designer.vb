<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmWait
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents PrBarWait As System.Windows.Forms.ProgressBar
    Friend WithEvents LabWait As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PrBarWait = New System.Windows.Forms.ProgressBar
        Me.LabWait = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'PrBarWait
        '
        Me.PrBarWait.Location = New System.Drawing.Point(6, 53)
        Me.PrBarWait.Name = "PrBarWait"
        Me.PrBarWait.Size = New System.Drawing.Size(293, 14)
        Me.PrBarWait.TabIndex = 3
        '
        'LabWait
        '
        Me.LabWait.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabWait.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabWait.Location = New System.Drawing.Point(8, 16)
        Me.LabWait.Name = "LabWait"
        Me.LabWait.Size = New System.Drawing.Size(290, 24)
        Me.LabWait.TabIndex = 2
        '
        'FrmWait
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(308, 70)
        Me.Controls.Add(Me.PrBarWait)
        Me.Controls.Add(Me.LabWait)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmWait"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmWait"
        Me.ResumeLayout(False)

    End Sub
End Class
