Partial Class WallControl
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents conMenCountPara As System.Windows.Forms.MenuItem
    Friend WithEvents txtDaJieJianDis As System.Windows.Forms.TextBox
    Friend WithEvents lbTiShiJiHe As System.Windows.Forms.Label
    Friend WithEvents lbTiShiSect As System.Windows.Forms.Label
    Friend WithEvents lbTiShiSteel As System.Windows.Forms.Label
    Friend WithEvents vsbarLevel As System.Windows.Forms.VScrollBar
    Friend WithEvents vsbarLevelL As System.Windows.Forms.VScrollBar
    Friend WithEvents vsbarLevelR As System.Windows.Forms.VScrollBar
    Friend WithEvents vsbarLengthways As System.Windows.Forms.VScrollBar
    Friend WithEvents vsbarLengthwaysT As System.Windows.Forms.VScrollBar
    Friend WithEvents vsbarLengthwaysD As System.Windows.Forms.VScrollBar
End Class
