Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class WallControl
	Inherits System.Windows.Forms.UserControl
	#Region "Windows 窗体设计器生成的代码 "
	

#End Region 
End Class
