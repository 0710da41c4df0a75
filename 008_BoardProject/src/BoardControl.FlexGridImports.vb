#Region "Imports"
Imports System.Net.Sockets


Imports C1.Win.C1FlexGrid
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
#End Region

Partial Public Class BoardControl
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

#End Region
End Class
