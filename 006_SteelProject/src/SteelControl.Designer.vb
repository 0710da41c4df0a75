Partial Class SteelControl
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If blnWriteSteel = True Then Call CForebearClass.CSteelLib.WriteSteelLib() : blnWriteSteel = False '只写入一次
        CForebearClass.CSteelLib.WriteLoadRouW()
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SetLTxt As System.Windows.Forms.TextBox
    Friend WithEvents AxScriptControl1 As AxMSScriptControl.AxScriptControl

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SteelControl))
        Me.SetLTxt = New System.Windows.Forms.TextBox
        Me.AxScriptControl1 = New AxMSScriptControl.AxScriptControl
        CType(Me.AxScriptControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SetLTxt
        '
        Me.SetLTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SetLTxt.Location = New System.Drawing.Point(8, 16)
        Me.SetLTxt.Name = "SetLTxt"
        Me.SetLTxt.Size = New System.Drawing.Size(120, 14)
        Me.SetLTxt.TabIndex = 0
        Me.SetLTxt.Text = ""
        Me.SetLTxt.Visible = False
        '
        'AxScriptControl1
        '
        Me.AxScriptControl1.Enabled = True
        Me.AxScriptControl1.Location = New System.Drawing.Point(136, 8)
        Me.AxScriptControl1.Name = "AxScriptControl1"
        Me.AxScriptControl1.OcxState = CType(resources.GetObject("AxScriptControl1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxScriptControl1.Size = New System.Drawing.Size(38, 38)
        Me.AxScriptControl1.TabIndex = 2
        '
        'SteelControl
        '
        Me.Controls.Add(Me.AxScriptControl1)
        Me.Controls.Add(Me.SetLTxt)
        Me.Name = "SteelControl"
        Me.Size = New System.Drawing.Size(416, 104)
        CType(Me.AxScriptControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
