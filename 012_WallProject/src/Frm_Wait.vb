''' <summary>
''' Windows form whose constructor only runs the designer-generated control setup.
''' </summary>
Public Class Frm_Wait
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'Windows Form 设计器所必需的
        InitializeComponent()
    End Sub

End Class
