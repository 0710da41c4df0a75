''' <summary>
''' Borderless, topmost, screen-centred notice; labWait holds the message.
''' </summary>
Public Class Frm_Wait

    Public Sub New()
        MyBase.New()

        '该调用是 Windows Form 设计器所必需的。
        InitializeComponent()

    End Sub

End Class
