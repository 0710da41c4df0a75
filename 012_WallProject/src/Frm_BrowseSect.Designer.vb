Partial Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

    Friend WithEvents ctlLevel8 As SteelProject.SteelControl
    Friend WithEvents ctlLevel7 As SteelProject.SteelControl
    Friend WithEvents txtLevelSteel1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelSteel3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelSteel2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelBound3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelBound2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelBound1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelBound4 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelBound5 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelBound6 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelSteel4 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelSteel6 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelSteel5 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelBound7 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelBound8 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelBound9 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelSteel7 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelSteel9 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelSteel8 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLBound7 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLBound8 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLBound9 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLSteel7 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLSteel9 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLSteel8 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLCode9 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLCode8 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLCode7 As System.Windows.Forms.TextBox
    Friend WithEvents ctlLevelL9 As SteelProject.SteelControl
    Friend WithEvents ctlLevelL8 As SteelProject.SteelControl
    Friend WithEvents ctlLevelL7 As SteelProject.SteelControl
    Friend WithEvents txtLevelLBound4 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLBound5 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLBound6 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLSteel4 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLSteel6 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLSteel5 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLCode6 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLCode5 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelLCode4 As System.Windows.Forms.TextBox
End Class
