Partial Class WallControl
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents txtLevelCodeL2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelCodeL1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelCodeR2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelCodeR3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelCodeR1 As System.Windows.Forms.TextBox
    Friend WithEvents TabPageSect As System.Windows.Forms.TabPage
    Friend WithEvents TabPageSteel As System.Windows.Forms.TabPage
    Friend WithEvents labLevel1 As System.Windows.Forms.Label
    Friend WithEvents labLevel3 As System.Windows.Forms.Label
    Friend WithEvents labLevel2 As System.Windows.Forms.Label
    Friend WithEvents labLevelR1 As System.Windows.Forms.Label
    Friend WithEvents labLevelR3 As System.Windows.Forms.Label
    Friend WithEvents labLevelR2 As System.Windows.Forms.Label
    Friend WithEvents labLevelL1 As System.Windows.Forms.Label
    Friend WithEvents labLevelL2 As System.Windows.Forms.Label
    Friend WithEvents labLevelL3 As System.Windows.Forms.Label
    Friend WithEvents txtSteellengthways1 As System.Windows.Forms.TextBox
    Friend WithEvents labLengthways3 As System.Windows.Forms.Label
    Friend WithEvents labLengthways2 As System.Windows.Forms.Label
    Friend WithEvents labLengthways1 As System.Windows.Forms.Label
    Friend WithEvents labLengthwaysT1 As System.Windows.Forms.Label
    Friend WithEvents labLengthwaysT3 As System.Windows.Forms.Label
    Friend WithEvents labLengthwaysT2 As System.Windows.Forms.Label
    Friend WithEvents txtSteellengthwaysT1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSteellengthwaysD1 As System.Windows.Forms.TextBox
    Friend WithEvents txtBoundLengthwaysT1 As System.Windows.Forms.TextBox
    Friend WithEvents txtBoundLengthwaysT2 As System.Windows.Forms.TextBox
    Friend WithEvents txtBoundLengthwaysT3 As System.Windows.Forms.TextBox
    Friend WithEvents txtBoundLengthwaysD3 As System.Windows.Forms.TextBox
    Friend WithEvents txtBoundLengthwaysD2 As System.Windows.Forms.TextBox
    Friend WithEvents txtBoundLengthwaysD1 As System.Windows.Forms.TextBox
    Friend WithEvents labLengthwaysD1 As System.Windows.Forms.Label
    Friend WithEvents labLengthwaysD3 As System.Windows.Forms.Label
    Friend WithEvents labLengthwaysD2 As System.Windows.Forms.Label
    Friend WithEvents conMenCountSteel As System.Windows.Forms.MenuItem
    Friend WithEvents txtHideColumW As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents CountHollowDSteel As System.Windows.Forms.CheckBox
    Friend WithEvents CountBaseSteel As System.Windows.Forms.CheckBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents txtHollow2DisD As System.Windows.Forms.TextBox

End Class
