Partial Class BeamControl
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents CBoxEnd1 As System.Windows.Forms.ComboBox
    Friend WithEvents CBoxSta1 As System.Windows.Forms.ComboBox
    Friend WithEvents HookTabPage As System.Windows.Forms.TabPage
    Friend WithEvents ButCountHook As System.Windows.Forms.Button
    Friend WithEvents ButSelHookLib As System.Windows.Forms.Button
    Friend WithEvents ButBrowse As System.Windows.Forms.Button
    Friend WithEvents txtHookAdd As System.Windows.Forms.TextBox
    Friend WithEvents cboxHookAvg As System.Windows.Forms.CheckBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents txtRCiLiangW As System.Windows.Forms.TextBox
    Friend WithEvents txtRDiaoJin As System.Windows.Forms.TextBox
    Friend WithEvents txtLCiLiangW As System.Windows.Forms.TextBox
    Friend WithEvents txtLDiaoJin As System.Windows.Forms.TextBox
    Friend WithEvents cboxShowCiLiang As System.Windows.Forms.CheckBox
    Friend WithEvents lbTiShiSteel As System.Windows.Forms.Label
    Friend WithEvents lbTiShiJiHe As System.Windows.Forms.Label
    Friend WithEvents lbTiShiHook As System.Windows.Forms.Label
    Friend WithEvents lbTiShiCK As System.Windows.Forms.Label
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents CtlCompEdit As CompEditControl.ctlCompEdit
    Friend WithEvents HkSteelControl2 As SteelProject.SteelControl
    Friend WithEvents HkSteelControl1 As SteelProject.SteelControl
    Friend WithEvents ctlSteelAppend2 As SteelProject.SteelControl
    Friend WithEvents ctlSteelAppend1 As SteelProject.SteelControl
    Friend WithEvents ctlSteelSelAppend2 As SteelProject.SteelControl
    Friend WithEvents ctlSteelSelAppend1 As SteelProject.SteelControl
End Class
