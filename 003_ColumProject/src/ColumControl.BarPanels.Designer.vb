Partial Class ColumControl
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtMaoGu As System.Windows.Forms.TextBox
    Friend WithEvents txtMaoGuYanChang As System.Windows.Forms.TextBox
    Friend WithEvents txtXiangXiaWZ As System.Windows.Forms.TextBox
    Friend WithEvents Pancel10 As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents pancel21 As System.Windows.Forms.Panel
    Friend WithEvents Pancel2 As System.Windows.Forms.Panel
    Friend WithEvents Pancel101 As System.Windows.Forms.Panel
    Friend WithEvents txtMaoGuQiTa As System.Windows.Forms.TextBox
    Friend WithEvents txtMaoGuQiTaBMaoGu As System.Windows.Forms.TextBox
    Friend WithEvents txtMaoGuBMaoGu As System.Windows.Forms.TextBox
    Friend WithEvents txtMaoGuYanChangBMaoGu As System.Windows.Forms.TextBox
    Friend WithEvents txtXiangXiaBMaoGuWZ As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
End Class
