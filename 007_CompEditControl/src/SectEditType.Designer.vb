Partial Class SectEditType
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它  
    '不要使用代码编辑器修改它。
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents txtCompEdit As System.Windows.Forms.TextBox
    Friend WithEvents CompDrawBoard As System.Windows.Forms.PictureBox
    Friend WithEvents AxScriptControl1 As AxMSScriptControl.AxScriptControl
    Friend WithEvents LabHelp As System.Windows.Forms.Label
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents conMenSaveData As System.Windows.Forms.MenuItem
    Friend WithEvents conMenAsSave As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents conMenGetData As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents conMenCountSteel As System.Windows.Forms.MenuItem
    Friend WithEvents conMenSaveInit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents conMenDel As System.Windows.Forms.MenuItem
    Friend WithEvents listBoxCompEdit As System.Windows.Forms.ListBox
    Friend WithEvents conMenGetInitData As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SectEditType))
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
        Me.txtCompEdit = New System.Windows.Forms.TextBox()
        Me.CompDrawBoard = New System.Windows.Forms.PictureBox()
        Me.AxScriptControl1 = New AxMSScriptControl.AxScriptControl()
        Me.LabHelp = New System.Windows.Forms.Label()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.conMenGetData = New System.Windows.Forms.MenuItem()
        Me.conMenGetInitData = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.conMenSaveData = New System.Windows.Forms.MenuItem()
        Me.conMenSaveInit = New System.Windows.Forms.MenuItem()
        Me.conMenAsSave = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.conMenDel = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.conMenCountSteel = New System.Windows.Forms.MenuItem()
        Me.listBoxCompEdit = New System.Windows.Forms.ListBox()
        CType(Me.AxScriptControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.HScrollBar1.Location = New System.Drawing.Point(0, 344)
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(600, 16)
        Me.HScrollBar1.TabIndex = 0
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Dock = System.Windows.Forms.DockStyle.Right
        Me.VScrollBar1.Location = New System.Drawing.Point(584, 0)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(16, 344)
        Me.VScrollBar1.TabIndex = 1
        '
        'txtCompEdit
        '
        Me.txtCompEdit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCompEdit.Location = New System.Drawing.Point(80, 8)
        Me.txtCompEdit.MaxLength = 20
        Me.txtCompEdit.Name = "txtCompEdit"
        Me.txtCompEdit.Size = New System.Drawing.Size(72, 21)
        Me.txtCompEdit.TabIndex = 2
        Me.txtCompEdit.Text = ""
        Me.txtCompEdit.Visible = False
        '
        'CompDrawBoard
        '
        Me.CompDrawBoard.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CompDrawBoard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CompDrawBoard.Location = New System.Drawing.Point(0, 0)
        Me.CompDrawBoard.Name = "CompDrawBoard"
        Me.CompDrawBoard.Size = New System.Drawing.Size(600, 360)
        Me.CompDrawBoard.TabIndex = 3
        Me.CompDrawBoard.TabStop = False
        '
        'AxScriptControl1
        '
        Me.AxScriptControl1.Enabled = True
        Me.AxScriptControl1.Location = New System.Drawing.Point(80, 120)
        Me.AxScriptControl1.Name = "AxScriptControl1"
        Me.AxScriptControl1.Size = New System.Drawing.Size(38, 38)
        Me.AxScriptControl1.TabIndex = 4
        '
        'LabHelp
        '
        Me.LabHelp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabHelp.BackColor = System.Drawing.SystemColors.ControlText
        Me.LabHelp.ForeColor = System.Drawing.Color.Red
        Me.LabHelp.Location = New System.Drawing.Point(2, 328)
        Me.LabHelp.Name = "LabHelp"
        Me.LabHelp.Size = New System.Drawing.Size(1744, 16)
        Me.LabHelp.TabIndex = 5
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conMenGetData, Me.conMenGetInitData, Me.MenuItem3, Me.conMenSaveData, Me.conMenSaveInit, Me.conMenAsSave, Me.MenuItem6, Me.conMenDel, Me.MenuItem2, Me.conMenCountSteel})
        '
        'conMenGetData
        '
        Me.conMenGetData.Index = 0
        Me.conMenGetData.Text = "获取数据组"
        '
        'conMenGetInitData
        '
        Me.conMenGetInitData.Index = 1
        Me.conMenGetInitData.Text = "获取初始数据组"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'conMenSaveData
        '
        Me.conMenSaveData.Index = 3
        Me.conMenSaveData.Text = "保存数据组"
        '
        'conMenSaveInit
        '
        Me.conMenSaveInit.Index = 4
        Me.conMenSaveInit.Text = "保存数据组为初始值"
        '
        'conMenAsSave
        '
        Me.conMenAsSave.Index = 5
        Me.conMenAsSave.Text = "保存数据组为..."
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 6
        Me.MenuItem6.Text = "-"
        '
        'conMenDel
        '
        Me.conMenDel.Index = 7
        Me.conMenDel.Text = "删除数据组"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 8
        Me.MenuItem2.Text = "-"
        '
        'conMenCountSteel
        '
        Me.conMenCountSteel.Index = 9
        Me.conMenCountSteel.Text = "抽取钢筋"
        '
        'listBoxCompEdit
        '
        Me.listBoxCompEdit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.listBoxCompEdit.HorizontalScrollbar = True
        Me.listBoxCompEdit.ItemHeight = 12
        Me.listBoxCompEdit.Location = New System.Drawing.Point(80, 32)
        Me.listBoxCompEdit.Name = "listBoxCompEdit"
        Me.listBoxCompEdit.Size = New System.Drawing.Size(72, 86)
        Me.listBoxCompEdit.TabIndex = 6
        Me.listBoxCompEdit.Visible = False
        '
        'SectEditType
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ContextMenu = Me.ContextMenu1
        Me.Controls.Add(Me.listBoxCompEdit)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Controls.Add(Me.LabHelp)
        Me.Controls.Add(Me.AxScriptControl1)
        Me.Controls.Add(Me.txtCompEdit)
        Me.Controls.Add(Me.HScrollBar1)
        Me.Controls.Add(Me.CompDrawBoard)
        Me.Name = "SectEditType"
        Me.Size = New System.Drawing.Size(600, 360)
        CType(Me.AxScriptControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
