Imports Microsoft.VisualBasic
Imports System.Drawing.Drawing2D
Imports ClassCad
Imports Microsoft.Win32


Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

#End Region

End Class
