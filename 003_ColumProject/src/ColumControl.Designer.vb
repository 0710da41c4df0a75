Option Strict Off
Option Explicit On
Partial Public Class ColumControl
	Inherits System.Windows.Forms.UserControl
	Friend WithEvents txtTopDaJieLen As System.Windows.Forms.TextBox
	Friend WithEvents txtTopDaJieDis As System.Windows.Forms.TextBox
	Friend WithEvents txtSpanLen As System.Windows.Forms.TextBox
	Friend WithEvents txtDownBoardDeep As System.Windows.Forms.TextBox
	Friend WithEvents txtTopBoardDeep As System.Windows.Forms.TextBox
	Friend WithEvents txtSectW As System.Windows.Forms.TextBox
	Friend WithEvents txtSectH As System.Windows.Forms.TextBox
	Friend WithEvents txtDownHookJMLen As System.Windows.Forms.TextBox
	Friend WithEvents txtTopHookJMLen As System.Windows.Forms.TextBox
	Friend WithEvents txtBaseAnchorLen As System.Windows.Forms.TextBox
	Friend WithEvents txtTopAnchorLen As System.Windows.Forms.TextBox
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents ComBoxDJNum As System.Windows.Forms.ComboBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents ShowCornerSteel As System.Windows.Forms.CheckBox
	Friend WithEvents ShowBSteel As System.Windows.Forms.CheckBox
	Friend WithEvents Label13 As System.Windows.Forms.Label
	Friend WithEvents txtDaJieDis As System.Windows.Forms.TextBox
	Friend WithEvents HideAllSteel As System.Windows.Forms.CheckBox
	Friend WithEvents ShowAllSteel As System.Windows.Forms.CheckBox
	Friend WithEvents ShowHookSteel As System.Windows.Forms.CheckBox
	Friend WithEvents ShowOtherSteel As System.Windows.Forms.CheckBox
	Friend WithEvents ShowHSteel As System.Windows.Forms.CheckBox
	Friend WithEvents CountBoardHook As System.Windows.Forms.CheckBox
    Friend WithEvents conMenCountPara As System.Windows.Forms.MenuItem
	Friend WithEvents CBoxHookAllJM As System.Windows.Forms.CheckBox
	Friend WithEvents HookTabPage As System.Windows.Forms.TabPage
	Friend WithEvents Button1 As System.Windows.Forms.Button
	Friend WithEvents ButCountHook As System.Windows.Forms.Button
	Friend WithEvents ButSelHookLib As System.Windows.Forms.Button
	Friend WithEvents CtlCompEdit As CompEditControl.ctlCompEdit
	Friend WithEvents ButBrowse As System.Windows.Forms.Button
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents TBoxHookSteel2 As System.Windows.Forms.TextBox
	Friend WithEvents TBoxHookSteel1 As System.Windows.Forms.TextBox
	Friend WithEvents lbTiShiJiHe As System.Windows.Forms.Label
	Friend WithEvents lbTiShiSteel As System.Windows.Forms.Label
	Friend WithEvents lbTiShiHook As System.Windows.Forms.Label
    Friend WithEvents lbTiShiCK As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
End Class
