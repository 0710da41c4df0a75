Partial Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

    Friend WithEvents ctlLevelR4 As SteelProject.SteelControl
    Friend WithEvents txtLevelRBound1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRBound2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRBound3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRSteel1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRSteel3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRSteel2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRCode3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRCode2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelRCode1 As System.Windows.Forms.TextBox
    Friend WithEvents ctlLevelR3 As SteelProject.SteelControl
    Friend WithEvents ctlLevelR2 As SteelProject.SteelControl
    Friend WithEvents ctlLevelR1 As SteelProject.SteelControl
    Friend WithEvents txtLengthwaysBound7 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysBound8 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysBound9 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteel7 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteel9 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteel8 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCode9 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCode8 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCode7 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysBound4 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysBound5 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysBound6 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteel4 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteel6 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteel5 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCode6 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCode5 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCode4 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysBound1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysBound2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysBound3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteel1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteel3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteel2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCode3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCode2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCode1 As System.Windows.Forms.TextBox
End Class
