Partial Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

    Friend WithEvents labLengthwaysD4 As System.Windows.Forms.Label
    Friend WithEvents labLengthwaysD3 As System.Windows.Forms.Label
    Friend WithEvents labLengthwaysD2 As System.Windows.Forms.Label
    Friend WithEvents labLengthwaysD1 As System.Windows.Forms.Label
End Class
