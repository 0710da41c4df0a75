Partial Class BeamControl
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents GeoDataTabPage As System.Windows.Forms.TabPage
    Friend WithEvents SteelDataTabPage As System.Windows.Forms.TabPage
    Friend WithEvents HookGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents BeamDataTab As System.Windows.Forms.TabControl
    Friend WithEvents CountParaTabPage As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents BBFullSteel As System.Windows.Forms.TextBox
    Friend WithEvents BTFullSteel As System.Windows.Forms.TextBox
    Friend WithEvents TBFullSteel As System.Windows.Forms.TextBox
    Friend WithEvents TTFullSteel As System.Windows.Forms.TextBox
    Friend WithEvents MBFullSteel As System.Windows.Forms.TextBox
    Friend WithEvents YaoLaSteel As System.Windows.Forms.TextBox
    Friend WithEvents BotAnchorSteel As System.Windows.Forms.TextBox
    Friend WithEvents BotSteel As System.Windows.Forms.TextBox
    Friend WithEvents MTFullSteel As System.Windows.Forms.TextBox
    Friend WithEvents JiaLiSteel As System.Windows.Forms.TextBox
    Friend WithEvents CBoxHookAllJM As System.Windows.Forms.CheckBox
    Friend WithEvents CBoxLtoRConnect As System.Windows.Forms.CheckBox
    Friend WithEvents CBoxShowTBFullSteel As System.Windows.Forms.CheckBox
    Friend WithEvents CBoxShowTTFullSteel As System.Windows.Forms.CheckBox
    Friend WithEvents CBoxMBFullSteel As System.Windows.Forms.CheckBox
    Friend WithEvents CBoxMTFullSteel As System.Windows.Forms.CheckBox
    Friend WithEvents CBoxBBFullSteel As System.Windows.Forms.CheckBox
    Friend WithEvents CBoxBTFullSteel As System.Windows.Forms.CheckBox
    Friend WithEvents CBoxClsHookSteel As System.Windows.Forms.CheckBox
    Friend WithEvents CBoxJiaLiSteel As System.Windows.Forms.CheckBox
    Friend WithEvents CBoxBotAnchorSteel As System.Windows.Forms.CheckBox
    Friend WithEvents CBoxBotSteel As System.Windows.Forms.CheckBox
    Friend WithEvents CBoxBotFuSteel As System.Windows.Forms.CheckBox
    Friend WithEvents CBoxTopFuSteel As System.Windows.Forms.CheckBox
    Friend WithEvents CBoxAllSel As System.Windows.Forms.CheckBox
    Friend WithEvents CBoxAllHide As System.Windows.Forms.CheckBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents LTFuSteel As System.Windows.Forms.TextBox
    Friend WithEvents RBFuSteel As System.Windows.Forms.TextBox

End Class
