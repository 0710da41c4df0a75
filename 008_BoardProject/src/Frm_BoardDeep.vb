''' <summary>
''' A form whose close request is cancelled and replaced by hiding, so the instance stays reusable.
''' </summary>
Public Class Frm_BoardDeep

	Public Sub New()
		MyBase.New()
        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
	End Sub

    Private Sub Frm_BoardDeep_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Without cancelling, closing would dispose the form and later Show calls would fail.
        e.Cancel = True
        Me.Hide()
    End Sub
End Class
