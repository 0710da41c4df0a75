Imports SteelProject

Partial Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

    Friend WithEvents ctlLevelL6 As SteelControl
    Friend WithEvents ctlLevelL5 As SteelControl
    Friend WithEvents ctlLevelL4 As SteelControl
    Friend WithEvents txtLevelLBound1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLBound2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLBound3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLSteel1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLSteel3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLSteel2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLCode3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLCode2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLCode1 As System.Windows.Forms.TextBox
    Friend WithEvents ctlLevelL3 As SteelControl
    Friend WithEvents ctlLevelL2 As SteelControl
    Friend WithEvents ctlLevelL1 As SteelControl
    Friend WithEvents txtLevelRBound7 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRBound8 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRBound9 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRSteel7 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRSteel9 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRSteel8 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRCode9 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRCode8 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRCode7 As System.Windows.Forms.TextBox
    Friend WithEvents ctlLevelR9 As SteelControl
    Friend WithEvents ctlLevelR8 As SteelControl
    Friend WithEvents ctlLevelR7 As SteelControl
    Friend WithEvents txtLevelRBound4 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRBound5 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRBound6 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRSteel4 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRSteel6 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRSteel5 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRCode6 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRCode5 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRCode4 As System.Windows.Forms.TextBox
    Friend WithEvents ctlLevelR6 As SteelControl
    Friend WithEvents ctlLevelR5 As SteelControl
End Class
