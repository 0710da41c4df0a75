Partial Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtLengthwaysSteelT4 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteelT6 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteelT5 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeT6 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeT5 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeT4 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteelT1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteelT3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteelT2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeT3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeT2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeT1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteelD7 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteelD9 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteelD8 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeD9 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeD8 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeD7 As System.Windows.Forms.TextBox
    Friend WithEvents ctlLengthwaysD9 As SteelProject.SteelControl
    Friend WithEvents ctlLengthwaysD8 As SteelProject.SteelControl
    Friend WithEvents ctlLengthwaysD7 As SteelProject.SteelControl
    Friend WithEvents txtLengthwaysSteelD4 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteelD6 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteelD5 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeD6 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeD5 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeD4 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteelD1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteelD3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysSteelD2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeD3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeD2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysCodeD1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysBoundT7 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysBoundT8 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysBoundT9 As System.Windows.Forms.TextBox
    Friend WithEvents txtLengthwaysBoundT4 As System.Windows.Forms.TextBox
End Class
