Partial Class WallControl
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents txtSteellengthwaysD2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSteellengthwaysD3 As System.Windows.Forms.TextBox
    Friend WithEvents txtBoundLengthways1 As System.Windows.Forms.TextBox
    Friend WithEvents txtBoundLengthways2 As System.Windows.Forms.TextBox
    Friend WithEvents txtBoundLengthways3 As System.Windows.Forms.TextBox
    Friend WithEvents txtBoundLevelR3 As System.Windows.Forms.TextBox
    Friend WithEvents txtBoundLevelR2 As System.Windows.Forms.TextBox
    Friend WithEvents txtBoundLevelR1 As System.Windows.Forms.TextBox
    Friend WithEvents txtBoundLevelL1 As System.Windows.Forms.TextBox
    Friend WithEvents txtBoundLevelL2 As System.Windows.Forms.TextBox
    Friend WithEvents txtBoundLevelL3 As System.Windows.Forms.TextBox
    Friend WithEvents txtBoundLevel1 As System.Windows.Forms.TextBox
    Friend WithEvents txtBoundLevel2 As System.Windows.Forms.TextBox
    Friend WithEvents txtBoundLevel3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCode1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCode2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCode3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeT2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeT3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeT1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeD2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeD3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeD1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelCode2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelCode3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelCode1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLevelCodeL3 As System.Windows.Forms.TextBox
End Class
