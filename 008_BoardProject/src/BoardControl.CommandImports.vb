Option Strict Off
Option Explicit On

Imports C1.Win.C1Command

Partial Public Class BoardControl
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

#End Region

End Class
