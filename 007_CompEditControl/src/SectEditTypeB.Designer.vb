Partial Public Class SectEditTypeB
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents SteelControl8 As SteelProject.SteelControl
    Friend WithEvents SteelControl7 As SteelProject.SteelControl
    Friend WithEvents SteelControl6 As SteelProject.SteelControl
    Friend WithEvents SteelControl4 As SteelProject.SteelControl
    Friend WithEvents SteelControl3 As SteelProject.SteelControl
    Friend WithEvents SteelControl2 As SteelProject.SteelControl
    Friend WithEvents SteelControl5 As SteelProject.SteelControl
    Friend WithEvents SteelControl1 As SteelProject.SteelControl
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label

    Public WithEvents SectEditType As SectEditType
End Class
