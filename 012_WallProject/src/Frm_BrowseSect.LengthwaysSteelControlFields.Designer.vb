Partial Class Frm_BrowseSect
	Inherits System.Windows.Forms.Form

	Friend WithEvents ctlLengthways9 As SteelProject.SteelControl
	Friend WithEvents ctlLengthways8 As SteelProject.SteelControl
	Friend WithEvents ctlLengthways7 As SteelProject.SteelControl
	Friend WithEvents ctlLengthways6 As SteelProject.SteelControl
	Friend WithEvents ctlLengthways5 As SteelProject.SteelControl
	Friend WithEvents ctlLengthways4 As SteelProject.SteelControl
	Friend WithEvents ctlLengthways3 As SteelProject.SteelControl
	Friend WithEvents ctlLengthways2 As SteelProject.SteelControl
	Friend WithEvents ctlLengthways1 As SteelProject.SteelControl
	Friend WithEvents ctlLengthwaysT9 As SteelProject.SteelControl
	Friend WithEvents ctlLengthwaysT8 As SteelProject.SteelControl
	Friend WithEvents ctlLengthwaysT7 As SteelProject.SteelControl
	Friend WithEvents ctlLengthwaysT6 As SteelProject.SteelControl
	Friend WithEvents ctlLengthwaysT5 As SteelProject.SteelControl
	Friend WithEvents ctlLengthwaysT4 As SteelProject.SteelControl
	Friend WithEvents ctlLengthwaysT3 As SteelProject.SteelControl
	Friend WithEvents ctlLengthwaysT2 As SteelProject.SteelControl
	Friend WithEvents ctlLengthwaysT1 As SteelProject.SteelControl
	Friend WithEvents ctlLengthwaysD6 As SteelProject.SteelControl
	Friend WithEvents ctlLengthwaysD5 As SteelProject.SteelControl
	Friend WithEvents ctlLengthwaysD4 As SteelProject.SteelControl
	Friend WithEvents ctlLengthwaysD3 As SteelProject.SteelControl
	Friend WithEvents ctlLengthwaysD2 As SteelProject.SteelControl
	Friend WithEvents ctlLengthwaysD1 As SteelProject.SteelControl
	Friend WithEvents txtLengthwaysSteelT7 As System.Windows.Forms.TextBox
	Friend WithEvents txtLengthwaysSteelT9 As System.Windows.Forms.TextBox
	Friend WithEvents txtLengthwaysSteelT8 As System.Windows.Forms.TextBox
	Friend WithEvents txtLengthwaysCodeT9 As System.Windows.Forms.TextBox
	Friend WithEvents txtLengthwaysCodeT8 As System.Windows.Forms.TextBox
	Friend WithEvents txtLengthwaysCodeT7 As System.Windows.Forms.TextBox
End Class
