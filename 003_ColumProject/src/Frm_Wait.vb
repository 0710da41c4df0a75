''' <summary>
''' A Windows Forms form whose constructor does only base setup and calls InitializeComponent.
''' </summary>
Public Class Frm_Wait
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

End Class
